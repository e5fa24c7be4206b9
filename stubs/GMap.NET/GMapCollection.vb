' Stand-in for GMap.NET (no tiles): the collection type of GMapControl.Overlays and of an
' overlay's Markers, Polygons and Routes (namespace GMap.NET.ObjectModel). It is an ordinary list
' (Add, Remove, Clear, Count, indexer, For Each) that tells its owner when items come and go, so an
' overlay knows its map, a marker its overlay, and the map repaints.

Namespace GMap.NET.ObjectModel

    ''' <summary>A list that reports added and removed items to its owner.</summary>
    Public Class GMapCollection(Of T)
        Inherits System.Collections.ObjectModel.Collection(Of T)

        Private ReadOnly m_Added As Action(Of T)
        Private ReadOnly m_Removed As Action(Of T)
        Private ReadOnly m_Changed As Action

        ''' <summary>added and removed are called for each item, changed once after each change.</summary>
        Friend Sub New(ByVal added As Action(Of T), ByVal removed As Action(Of T), ByVal changed As Action)
            m_Added = added
            m_Removed = removed
            m_Changed = changed
        End Sub

        ''' <summary>A copy of the items, safe to walk while the list changes.</summary>
        Friend Function Snapshot() As T()
            Dim items(Count - 1) As T
            CopyTo(items, 0)
            Return items
        End Function

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As T)
            MyBase.InsertItem(index, item)
            m_Added(item)
            m_Changed()
        End Sub

        Protected Overrides Sub SetItem(ByVal index As Integer, ByVal item As T)
            Dim old As T = Me(index)
            MyBase.SetItem(index, item)
            m_Removed(old)
            m_Added(item)
            m_Changed()
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            Dim old As T = Me(index)
            MyBase.RemoveItem(index)
            m_Removed(old)
            m_Changed()
        End Sub

        Protected Overrides Sub ClearItems()
            Dim olds As T() = Snapshot()
            MyBase.ClearItems()
            For Each old As T In olds
                m_Removed(old)
            Next
            m_Changed()
        End Sub
    End Class

End Namespace
