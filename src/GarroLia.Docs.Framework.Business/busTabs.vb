Imports GarroLia.Docs.Framework.Data

''' <summary>
''' Each method creates a fresh datTabs and passes its arguments straight through, so no state is
''' kept between calls. The ByRef DataTable goes directly to datTabs.GetTabs.
''' </summary>
Public Class busTabs

    Public Sub GetTabs(ByRef dtTabs As DataTable)
        Dim oTabs As New datTabs
        oTabs.GetTabs(dtTabs)

    End Sub

    Public Sub GetTabs(ByVal CabinetID As Integer, ByRef dtTabs As DataTable)
        Dim oTabs As New datTabs
        oTabs.GetTabs(CabinetID, dtTabs)

    End Sub

    Public Sub DeleteTab(ByVal TabID As Integer)
        Dim oTabs As New datTabs
        oTabs.DeleteTab(TabID)
    End Sub

    ''' <summary>
    ''' The new name comes before the ID, the same order datTabs.RenameTab takes.
    ''' </summary>
    Public Sub RenameTab(ByVal NewTabName As String, ByVal TabID As Integer)
        Dim oTabs As New datTabs
        oTabs.RenameTab(NewTabName, TabID)

    End Sub

    Public Sub CreateTab(ByVal CabinetID As Integer, ByVal TabName As String)

        Dim oTabs As New datTabs
        oTabs.CreateTab(CabinetID, TabName)

    End Sub

End Class
