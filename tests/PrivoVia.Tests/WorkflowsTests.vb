Imports System.Data.Odbc
Imports System.Reflection
Imports PrivoVia
Imports PrivoVia.GeoSyncGo

''' <summary>
''' WorkflowWizard as the desktop opens it: a signed-in account with a project, the
''' "GsGO Cloud Connection" (DSN GsGoCMCloud, which GetConnectionString turns into the account's
''' database, the SQLite file &lt;WebID&gt;L in the working folder, made from odbc/schema.sql) and
''' the cloud stand-in (GSGO_CLOUD). Dialogs are answered as a user would. The owner probe and
''' CreateWorkFlow/CreateViews are T-SQL that SQLite can't run: the probe leaves the owner buttons
''' disabled (their handlers are called directly) and a test makes a workflow's tables and lyr
''' view the way CreateWorkFlow and CreateViews would.
''' </summary>
<Collection("PrivoVia globals")>
Public Class WorkflowsTests
    Implements IDisposable

    ''' <summary>odbc/schema.sql of the checkout the tests run from.</summary>
    Private Shared ReadOnly s_Schema As String = FindSchema()

    Private ReadOnly m_Folder As String
    Private ReadOnly m_WebID As String
    Private ReadOnly m_Project As GoProjectEntity
    Private ReadOnly m_Wizard As WorkflowWizard

    Public Sub New()
        m_Folder = Path.Combine(Path.GetTempPath(), "wf" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(m_Folder)
        Environment.SetEnvironmentVariable("GSGO_CLOUD", Path.Combine(m_Folder, "cloud"))
        Directory.SetCurrentDirectory(m_Folder)
        g_RootData = m_Folder
        g_ServerName = ""
        g_IsManager = False

        ' An account and a project, made the way the admin tool and the desktop make them.
        m_WebID = "wf" & Guid.NewGuid.ToString("N").Substring(0, 8)
        Dim uid As String = Guid.NewGuid.ToString
        g_Blob = New GsGoBlobService
        g_Blob.ConnecttoAzure()
        g_Blob.AddGoContainer(m_WebID, uid)
        g_Blob.QueryGoUser(m_WebID, uid)
        g_Blob.AddGoProject("p1")
        m_Project = g_Blob.QueryGoProject("p1")
        m_Project.WebID = m_WebID
        m_Project.Description = "Water"
        m_Project.ProjectType = "private"
        m_Project.IxtaVikType = "cm"
        m_Project.IsActive = 1
        g_Blob.UpdateGoProject(m_Project)
        g_GoProject = g_Blob.QueryGoProject("p1")

        ' The account's workflow database.
        Dim lines = File.ReadAllLines(s_Schema).Where(Function(l) Not l.TrimStart.StartsWith("--"))
        For Each sql As String In String.Join(vbLf, lines).Split(";"c)
            If sql.Trim <> "" Then Run(sql)
        Next

        g_Form2 = New frmDesktop
        ReadODBCConnections()
        m_Wizard = New WorkflowWizard
        m_Wizard.Show()
        m_Wizard.SetODBC(g_ODBCList.First(Function(o) o.Name.ToLower = "gsgo cloud connection"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_Wizard.Dispose()
        g_Form2.Dispose()
    End Sub

#Region "Helpers"

    Private Shared Function FindSchema() As String
        For Each sStart As String In {Directory.GetCurrentDirectory(), AppDomain.CurrentDomain.BaseDirectory}
            Dim sDir As DirectoryInfo = New DirectoryInfo(sStart)
            While sDir IsNot Nothing
                If File.Exists(Path.Combine(sDir.FullName, "odbc", "schema.sql")) Then Return Path.Combine(sDir.FullName, "odbc", "schema.sql")
                sDir = sDir.Parent
            End While
        Next
        Return ""
    End Function

    Private Shared Sub Run(ByVal argSQL As String)
        Using cn As New Odbc.OdbcConnection(GetConnectionString("DSN=GsGoCMCloud;UID=;PWD=;"))
            cn.Open()
            Using cmd As New OdbcCommand(argSQL, cn)
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    Private Shared Function Columns(ByVal argTable As String) As List(Of String)
        Dim ds As DataSet = modGetOdbcDataSetSchema("DSN=GsGoCMCloud;UID=;PWD=;", "select * from [" & argTable & "]", argTable, "")
        Return ds.Tables(0).Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName).ToList
    End Function

    Private Shared Function Texts(ByVal argList As ListView) As List(Of String)
        Return argList.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToList
    End Function

    ''' <summary>Calls a handler of the wizard (or another form) as its control would.</summary>
    Private Sub Handle(ByVal argHandler As String, Optional ByVal argArgs As EventArgs = Nothing)
        Handle(m_Wizard, argHandler, argArgs)
    End Sub

    Private Shared Sub Handle(ByVal argForm As Form, ByVal argHandler As String, Optional ByVal argArgs As EventArgs = Nothing)
        argForm.GetType.GetMethod(argHandler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(argForm, New Object() {argForm, If(argArgs, EventArgs.Empty)})
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Answers the next modal dialog that matches, once: a WinForms timer ticks inside the
    ''' dialog's own message loop.
    ''' </summary>
    Private Shared Sub Answer(ByVal argMatch As Func(Of Form, Boolean), ByVal argAnswer As Action(Of Form))
        Dim tm As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler tm.Tick, Sub(s, e)
                                Dim f As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.Visible AndAlso argMatch(x))
                                If f Is Nothing Then Exit Sub
                                tm.Stop()
                                tm.Dispose()
                                argAnswer(f)
                            End Sub
        tm.Start()
    End Sub

    Private Shared Sub Answer(Of T As Form)(ByVal argAnswer As Action(Of T))
        Answer(Function(f) TypeOf f Is T, Sub(f) argAnswer(DirectCast(f, T)))
    End Sub

    Private Shared Function Find(Of T As Control)(ByVal argParent As Control) As IEnumerable(Of T)
        Return argParent.Controls.OfType(Of T).Concat(argParent.Controls.Cast(Of Control).SelectMany(Function(c) Find(Of T)(c)))
    End Function

    ''' <summary>Adds a workflow as butAddWF does: blank, named in the input box.</summary>
    Private Sub AddWorkflow(ByVal argName As String)
        Answer(Of frmSelectWorkflow)(Sub(f)
                                         f.TreeView1.SelectedNode = f.TreeView1.Nodes("blank")
                                         ' The name box comes up after this dialog closes.
                                         Answer(Function(ib) ib.Text = "GeoSync Go Workflows",
                                                Sub(ib)
                                                    Find(Of TextBox)(ib).First.Text = argName
                                                    Find(Of Button)(ib).First(Function(b) b.Text.Replace("&", "") = "OK").PerformClick()
                                                End Sub)
                                         f.butOK.PerformClick()
                                     End Sub)
        Handle("butAddWF_Click")
        ' CreateWorkFlow's tables, in SQLite's dialect.
        Dim common As String = "GsID INTEGER PRIMARY KEY AUTOINCREMENT, MUID_G NVARCHAR(50), LINKID NVARCHAR(50), PROJECTID NVARCHAR(50), XLong FLOAT DEFAULT 0, YLat FLOAT DEFAULT 0, FORMID NVARCHAR(50), DEVICEID NVARCHAR(50), FlagReview NVARCHAR(50) DEFAULT 0, FlagDelete INT DEFAULT 0, FlagActive INT DEFAULT 1, FlagProcess INT DEFAULT 1, ReportDate DATETIME, Created DATETIME, LastUpdated DATETIME, GPSINFO NVARCHAR(255)"
        Run("CREATE TABLE [" & argName & "] (" & common & ", GSLength FLOAT, GSArea FLOAT, GEOMETRY TEXT, minx FLOAT, miny FLOAT, maxx FLOAT, maxy FLOAT)")
        Run("CREATE TABLE [" & argName & "Inspection] (" & common & ")")
    End Sub

    ''' <summary>Selects only the item with that text, as a click on it does.</summary>
    Private Shared Sub Pick(ByVal argList As ListView, ByVal argText As String)
        argList.SelectedItems.Clear()
        argList.Items.Cast(Of ListViewItem).First(Function(i) i.Text = argText).Selected = True
        Application.DoEvents()
    End Sub

    Private Sub SelectWorkflow(ByVal argName As String)
        m_Wizard.ListView1.SelectedItems.Clear()
        m_Wizard.ListView1.Items.Cast(Of ListViewItem).First(Function(i) i.Text = argName).Selected = True
        Application.DoEvents()
    End Sub

    ''' <summary>Opens a page of the workflow's settings, as a click on its tab does.</summary>
    Private Sub ShowTab(ByVal argPage As TabPage)
        m_Wizard.TabControl3.SelectedTab = m_Wizard.TabPage11
        m_Wizard.TabControl1.SelectedTab = argPage
        Application.DoEvents()
    End Sub

    Private Sub AddColumn(ByVal argName As String, ByVal argType As String, ByVal argWidth As String)
        Answer(Of frmAddColumn)(Sub(f)
                                    f.txtColname.Text = argName
                                    f.ComboBox1.Text = argType
                                    f.txtWidth.Text = argWidth
                                    f.butOK.PerformClick()
                                End Sub)
        Handle("butAddColumn_Click")
    End Sub

#End Region

    ''' <summary>W1/W2: a workflow is added, and its columns added, moved and deleted.</summary>
    <Fact>
    Public Sub WorkflowColumnsAddedMovedAndDeleted()
        AddWorkflow("Hydrant")
        Assert.Contains("Hydrant", Texts(m_Wizard.ListView1))
        SelectWorkflow("Hydrant")
        ShowTab(m_Wizard.TabPage2)
        Assert.Equal("Hydrant", m_Wizard.txtWFTable.Text)
        Assert.Equal({"PROJECTID"}, Texts(m_Wizard.lsvFeature))

        ' A column goes into the workflow table and its inspection table, and into both lists.
        AddColumn("Pipe Size", "String", "50")
        AddColumn("Pressure", "Double", "")
        Assert.Equal({"PipeSize", "Pressure"}, Columns("Hydrant").Skip(Columns("Hydrant").Count - 2))
        Assert.Equal({"PipeSize", "Pressure"}, Columns("HydrantInspection").Skip(Columns("HydrantInspection").Count - 2))
        Assert.Equal({"PROJECTID", "PipeSize", "Pressure"}, Texts(m_Wizard.lsvFeature))
        Assert.Equal({"PROJECTID", "PipeSize", "Pressure"}, Texts(m_Wizard.lsvInsp))
        Assert.Equal("String", m_Wizard.lsvFeature.Items(1).SubItems(1).Text)
        Assert.Equal("50", m_Wizard.lsvFeature.Items(1).SubItems(2).Text)

        ' Moving reorders the lists (the views take the order); the tables keep theirs.
        Pick(m_Wizard.lsvFeature, "Pressure")
        Handle("butMoveColUp_Click")
        Assert.Equal({"PROJECTID", "Pressure", "PipeSize"}, Texts(m_Wizard.lsvFeature))
        Pick(m_Wizard.lsvInsp, "PipeSize")
        m_Wizard.butInspDown.PerformClick()
        Assert.Equal({"PROJECTID", "Pressure", "PipeSize"}, Texts(m_Wizard.lsvInsp))
        Assert.Equal({"PipeSize", "Pressure"}, Columns("Hydrant").Skip(Columns("Hydrant").Count - 2))

        ' Deleting drops the column from both tables.
        Pick(m_Wizard.lsvFeature, "PipeSize")
        Handle("Button2_Click")
        Assert.DoesNotContain("PipeSize", Columns("Hydrant"))
        Assert.DoesNotContain("PipeSize", Columns("HydrantInspection"))
        Assert.Equal({"PROJECTID", "Pressure"}, Texts(m_Wizard.lsvFeature))
    End Sub

    ''' <summary>
    ''' The rules the column jobs rest on: a name already in use or a protected name adds nothing,
    ''' ProjectID can be neither deleted nor unchecked.
    ''' </summary>
    <Fact>
    Public Sub ProtectedAndUsedColumnNamesAreRefused()
        AddWorkflow("Valve")
        SelectWorkflow("Valve")
        ShowTab(m_Wizard.TabPage2)
        Dim before As List(Of String) = Columns("Valve")
        Dim messages As New List(Of String)
        For Each sName As String In {"MUID_G", "projectid"}
            Answer(Function(f) f.GetType.Name = "frmMessage",
                   Sub(f)
                       messages.Add(String.Join("", Find(Of Label)(f).Select(Function(l) l.Text)))
                       f.Close()
                   End Sub)
            AddColumn(sName, "String", "50")
        Next
        Assert.Equal({"Column name is protected", "Column name in use"}, messages)
        Assert.Equal(before, Columns("Valve"))

        Pick(m_Wizard.lsvFeature, "PROJECTID")
        Answer(Function(f) f.GetType.Name = "frmMessage", Sub(f) f.Close())
        Handle("Button2_Click")
        Assert.Contains("PROJECTID", Columns("Valve"))
        Handle("lsvFeature_GotFocus")
        m_Wizard.lsvFeature.Items(0).Checked = False
        Assert.True(m_Wizard.lsvFeature.Items(0).Checked)
    End Sub

    ''' <summary>
    ''' W4/W5: a form is added to the workflow, given a list field, saved and assigned to the
    ''' project; unchecking the project takes the form off it again.
    ''' </summary>
    <Fact>
    Public Sub FormAddedUpdatedAndAssignedToAProject()
        AddWorkflow("Meter")
        SelectWorkflow("Meter")
        ShowTab(m_Wizard.TabPage4)
        m_Wizard.butAdd.PerformClick()
        Application.DoEvents()
        Dim item As ListViewItem = Assert.Single(m_Wizard.lsvForms.Items.Cast(Of ListViewItem))
        Dim formID As String = DirectCast(item.Tag, GoFormEntity).FormID
        Assert.Equal(m_WebID & ".Meter", g_Blob.QueryGoForm(m_WebID, formID).WorkflowID)
        ' The stored table is one the form's table box offers.
        Assert.Equal("Simple WF:vwMeter", m_Wizard.cboTable.SelectedItem)
        Dim project As ListViewItem = Assert.Single(m_Wizard.ListView2.Items.Cast(Of ListViewItem))
        Assert.False(project.Checked)

        m_Wizard.txtName.Text = "Meter Reading"
        Answer(Of frmEditField)(Sub(f)
                                    f.txtName.Text = "Condition"
                                    f.cboType.Text = "List"
                                    For Each sValue As String In {"Good", "Poor"}
                                        f.txtItem.Text = sValue
                                        f.butAddItem.PerformClick()
                                    Next
                                    f.butOK.PerformClick()
                                End Sub)
        m_Wizard.butAddField.PerformClick()
        Application.DoEvents()
        Assert.True(m_Wizard.butCancel.Enabled)
        ' A second field, made required by editing it, then moved above the first.
        Answer(Of frmEditField)(Sub(f)
                                    f.txtName.Text = "Reading"
                                    f.butOK.PerformClick()
                                End Sub)
        m_Wizard.butAddField.PerformClick()
        Answer(Of frmEditField)(Sub(f)
                                    f.CheckBox2.Checked = True
                                    f.butOK.PerformClick()
                                End Sub)
        Handle("UserDef_CellMouseDoubleClick", New DataGridViewCellMouseEventArgs(0, 2, 0, 0, New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0)))
        m_Wizard.DataGridView1.Rows(2).Selected = True
        m_Wizard.butMoveUp.PerformClick()
        project.Checked = True
        m_Wizard.butUpdate.PerformClick()
        Assert.False(m_Wizard.butCancel.Enabled)

        Dim saved As GoFormEntity = g_Blob.QueryGoForm(m_WebID, formID)
        Assert.Equal("Meter Reading", saved.FormName)
        Assert.Equal("Simple WF:vwMeter|False|False", saved.OfficeProcess)
        Dim def As New DataSet
        def.ReadXml(New StringReader(saved.FormDefinition))
        Dim fields = def.Tables("formdef").Rows.Cast(Of DataRow).Where(Function(r) r("type").ToString <> "header").ToList
        Assert.Equal({"Group1", "Reading", "Condition"}, fields.Select(Function(r) r("field").ToString))
        Assert.Equal({"No", "Yes", "No"}, fields.Select(Function(r) r("required").ToString))
        Assert.Equal("Good,Poor,", fields(2)("list"))
        Dim assigned As GoPFormEntity = Assert.Single(g_Blob.QueryGoPForms("p1"))
        Assert.Equal(formID, assigned.FormID)
        Assert.Equal(saved.FormDefinition, assigned.FormDefinition)

        project.Checked = False
        m_Wizard.butUpdate.PerformClick()
        Assert.Empty(g_Blob.QueryGoPForms("p1"))
    End Sub

    ''' <summary>
    ''' A form imported from the Forms folder, then copied: the copy is made from it, with no
    ''' empty form left behind.
    ''' </summary>
    <Fact>
    Public Sub ImportedFormIsCopied()
        AddWorkflow("Pump")
        SelectWorkflow("Pump")
        ShowTab(m_Wizard.TabPage4)
        ' A form file as Export Forms writes it.
        Dim ds As New DataSet
        ds.Tables.Add("formdef").Columns.Add("field", GetType(String))
        ds.Tables("formdef").Rows.Add("Group1")
        Dim info As DataTable = ds.Tables.Add("info")
        For Each c As String In {"id", "name", "description"}
            info.Columns.Add(c, GetType(String))
        Next
        info.Rows.Add(Guid.NewGuid.ToString, "Pump Check", "Monthly")
        Dim sForms As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "GeoSync Go", "Forms")
        Directory.CreateDirectory(sForms)
        Directory.CreateDirectory(Path.Combine(m_Folder, "_Temp"))
        ds.WriteXml(Path.Combine(sForms, "pump.goform.xml"), XmlWriteMode.WriteSchema)
        Answer(Of frmPickTable)(Sub(f)
                                    f.ListBox1.SelectedIndex = 0
                                    f.Button2.PerformClick()
                                End Sub)
        Handle("ImportFormsToolStripMenuItem_Click")
        Assert.Equal({"Pump Check"}, Texts(m_Wizard.lsvForms))

        m_Wizard.butCopy.PerformClick()
        Application.DoEvents()
        Assert.Equal({"Pump Check", " Copy of -Pump Check"}, Texts(m_Wizard.lsvForms))
        Assert.Equal({" Copy of -Pump Check", "Pump Check"}, g_Blob.QueryGoForms(m_WebID).Select(Function(f) f.FormName).OrderBy(Function(n) n))
    End Sub

    ''' <summary>
    ''' W3: the map layer's columns, dragged into a new order, are saved in that order by Build
    ''' and Save Layer and come back in it.
    ''' </summary>
    <Fact>
    Public Sub MapLayerDragOrderIsSaved()
        AddWorkflow("Pole")
        Run("ALTER TABLE [Pole] ADD [Height] FLOAT")
        Run("ALTER TABLE [Pole] ADD [Owner] NVARCHAR(50)")
        ' The lyr view as CreateViews makes it.
        Run("CREATE VIEW [lyrPole] AS SELECT GsID, [Height], [Owner], MUID_G, LINKID, XLong, YLat FROM [Pole]")
        SelectWorkflow("Pole")
        ShowTab(m_Wizard.TabPage5)
        Dim lsv As ListView = m_Wizard.ListView3
        Assert.Equal({"GsID", "Height", "Owner"}, Texts(lsv))

        ' Owner dragged onto GsID goes before it.
        lsv.SelectedItems.Clear()
        lsv.Items(2).Selected = True
        Dim target As Point = lsv.PointToScreen(lsv.Items(0).Bounds.Location + New Size(5, 3))
        Handle("ListView3_DragDrop", New DragEventArgs(Nothing, 0, target.X, target.Y, DragDropEffects.Move, DragDropEffects.Move))
        Assert.Equal({"Owner", "GsID", "Height"}, Texts(lsv))

        lsv.Items(0).Checked = True
        lsv.Items(2).Checked = True
        Handle("butBuildLayer_Click")
        Assert.Equal({"Owner", "Height"}, Columns("maplayerPole"))

        SelectWorkflow("Pole")
        Assert.Equal({"Owner", "Height", "GsID"}, Texts(lsv))
        Assert.True(lsv.Items(0).Checked And lsv.Items(1).Checked)
    End Sub

    ''' <summary>
    ''' W2: a column's pick option is stored in the field-options table, and shown again when the
    ''' options are opened the next time.
    ''' </summary>
    <Fact>
    Public Sub ColumnPickOptionIsStored()
        AddWorkflow("Tank")
        SelectWorkflow("Tank")
        ShowTab(m_Wizard.TabPage2)
        AddColumn("Inspected", "DateTime", "")
        Run("INSERT INTO GsGoFieldOptions (GsFieldName, GsFieldOption, WebID) VALUES ('Inspected', '', '" & m_WebID & "')")
        Pick(m_Wizard.lsvFeature, "Inspected")
        Answer(Of frmODBCFieldOptions)(Sub(f)
                                           f.RadioButton10.PerformClick()
                                           f.txtAlias.Text = "Inspected on"
                                           f.butOK.PerformClick()
                                       End Sub)
        m_Wizard.butPickoptions.PerformClick()
        Dim found, fldFound As Boolean
        Dim sAlias As String = ""
        Assert.Equal("<pickdate>", GetODBCFieldOption2("DSN=GsGoCMCloud;UID=;PWD=;", "Inspected", found, fldFound, sAlias))
        Assert.Equal("Inspected on", sAlias)

        Dim shown As Boolean = False
        Answer(Of frmODBCFieldOptions)(Sub(f)
                                           shown = f.RadioButton10.Checked
                                           f.butCancel.PerformClick()
                                       End Sub)
        m_Wizard.butPickoptions.PerformClick()
        Assert.True(shown)
    End Sub

    ''' <summary>
    ''' W7: a print template built for the workflow's feature layer is listed, and frmRazorPreview
    ''' fills it with the picked feature's values.
    ''' </summary>
    <Fact>
    Public Sub PrintTemplateBuiltAndFilled()
        AddWorkflow("Tank")
        Run("ALTER TABLE [Tank] ADD [Capacity] FLOAT")
        Run("CREATE VIEW [lyrTank] AS SELECT GsID, [Capacity], MUID_G FROM [Tank]")
        SelectWorkflow("Tank")
        ShowTab(m_Wizard.TabPage1)
        Assert.Empty(m_Wizard.ListBox1.Items)
        Answer(Of frmBuildTemplate)(Sub(f)
                                        f.lstFields.SelectedItem = "Capacity"
                                        f.butAddField.PerformClick()
                                        f.butSave.PerformClick()
                                        f.butClose.PerformClick()
                                    End Sub)
        m_Wizard.Button3.PerformClick()
        Assert.Equal({"Tank_Feature_0.wfprint.xml"}, m_Wizard.ListBox1.Items.Cast(Of String))

        Dim template As New DataSet
        template.ReadXml(Path.Combine(m_Wizard.ListBox1.Tag.ToString, "Tank_Feature_0.wfprint.xml"), XmlReadMode.ReadSchema)
        g_LinkObject.DS = New DataSet
        g_LinkObject.DS.Tables.Add("feature").Columns.Add("field")
        g_LinkObject.DS.Tables(0).Columns.Add("value")
        g_LinkObject.DS.Tables(0).Rows.Add("capacity", "5000")
        Dim filled As DataSet = New frmRazorPreview().GetPrintValues(template)
        Dim field As DataRow = Assert.Single(filled.Tables("Fields").Rows.Cast(Of DataRow))
        Assert.Equal("Capacity", field("Label"))
        Assert.Equal("5000", field("Value"))
        Assert.Equal("12", Assert.Single(filled.Tables("Columns").Rows.Cast(Of DataRow))("Width"))
        Assert.Equal("Tank_Feature_0", filled.Tables(3).Rows(0)(0))
    End Sub

    ''' <summary>
    ''' Manage Workflows (frmWorkflows): a workflow's update process copies its inspection view
    ''' into its feature view once it is made active.
    ''' </summary>
    <Fact>
    Public Sub UpdateProcessSetInManageWorkflows()
        AddWorkflow("Main")
        Using f As New frmWorkflows
            f.Show()
            f.SetODBC(g_ODBCList.First(Function(o) o.Name.ToLower = "gsgo cloud connection"))
            Pick(f.ListView1, "Main")
            Dim shown As String = ""
            Answer(Of frmAddEditProcess)(Sub(d)
                                             shown = d.txtFromTable.Text & ">" & d.txtToTable.Text
                                             d.chkProcessActive.Checked = True
                                             d.butOK.PerformClick()
                                         End Sub)
            Handle(f, "llAddEditUpdateProcess_LinkClicked", New LinkLabelLinkClickedEventArgs(f.llAddEditUpdateProcess.Links(0)))
            Assert.Equal("vwMainInspection>vwMain", shown)
        End Using
        Dim ds As DataSet = modGetOdbcDataSet("DSN=GsGoCMCloud;UID=;PWD=;", "select * from gsgoupdateprocesses where processname = 'Main Update Process'", "p", "")
        Dim row As DataRow = Assert.Single(ds.Tables(0).Rows.Cast(Of DataRow))
        Assert.Equal("vwMainInspection", row("fromtable"))
        Assert.Equal("vwMain", row("totable"))
        Assert.Equal(1, CInt(row("processactive")))
    End Sub

    ''' <summary>
    ''' A template whose file was cut short is not imported, and the import says so to its caller
    ''' (butAddWF, which shows the message).
    ''' </summary>
    <Fact>
    Public Sub BrokenTemplateImportIsReported()
        Dim template As String = Path.Combine(m_Folder, "pump.ini.xml")
        File.WriteAllText(template, "<?xml version=""1.0"" standalone=""yes""?>" & vbCrLf & "<NewDataSet><WF><wfname>Pump")
        Assert.ThrowsAny(Of Exception)(Sub() AddWorkflowTemplateXML2(template))
    End Sub

End Class
