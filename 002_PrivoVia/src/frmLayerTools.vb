''' <summary>
''' Lets a user pick a tool for one layer: LoadTools stores the layer's details and fills the tool
''' list by geometry type, and the text-change handler switches tabs for the chosen tool. The stored
''' geometry type drives both steps, so LoadTools must run before a choice is made.
''' </summary>
Public Class frmLayerTools


    Private m_LayerFile As String = ""
    Private m_GeometryType As String = ""
    Private m_LayerName As String = ""
    Private m_TargetFolder As String = ""

    Friend Sub LoadTools(ByVal argLayerFile As String, ByVal argLayerName As String, ByVal argTargetFolder As String, ByVal argGeometryType As String)
        Me.m_LayerFile = argLayerFile
        Me.m_GeometryType = argGeometryType
        Me.m_LayerName = argLayerName
        Me.m_TargetFolder = argTargetFolder

        Me.txtLayer.Text = Me.m_LayerName
        Me.txtLayer.ReadOnly = True
        Me.Text = Me.Text & " (" & Me.m_GeometryType & ")"

        Me.cboTool.Items.Add("None")
        ' Selecting "None" fires TextChanged, which matches no tool and leaves the tab unchanged.
        Me.cboTool.SelectedIndex = 0

        With Me.cboTool
            ' The match is case-sensitive, so only "point" adds a tool; "Point" or any other value
            ' leaves just "None".
            Select Case Me.m_GeometryType
                Case "polygon"
                Case "point"
                    .Items.Add("Create Lines from Nodes")
                Case "polyline"
            End Select
        End With
        Me.cboTool.Focus()

    End Sub


    Private Sub cboTool_TextChanged(sender As System.Object, e As System.EventArgs) Handles cboTool.TextChanged
        Dim m_SelectedTool As String = Me.cboTool.Text
        Select Case Me.m_GeometryType
            Case "polygon"
            Case "polyline"
            Case "point"
                ' Lowercasing makes the tool match case-insensitive, unlike the geometry match.
                Select Case m_SelectedTool.ToLower
                    Case "create lines from nodes"
                        Me.TabControl1.SelectedTab = Me.TabControl1.TabPages("tabCreateLine")
                End Select
        End Select


    End Sub
End Class
