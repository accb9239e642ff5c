''' <summary>Builds cabinets the way the cabinet wizard does: indexes, folder table, primary index, tabs.</summary>
Public Module TestData

    ''' <summary>
    ''' Zero means the "Main" container has not been made yet. The first call makes it, and later
    ''' calls reuse its ID for the rest of the run.
    ''' </summary>
    Private ContainerID As Integer

    Public Function NewCabinet(ByVal Name As String) As Integer
        Dim cabinets As New busCabinets
        If ContainerID = 0 Then
            cabinets.AddContainer("Main", ServerFixture.ContainerRoot)
            Dim dt As New DataTable
            cabinets.GetContainerList(dt)
            ContainerID = CInt(dt.Select("Name = 'Main'").First()("ContainerID"))
        End If
        Dim id As Integer = cabinets.AddCabinet(Name, ContainerID)
        cabinets.AddCabinetIndex(id, "ID", 0, 2)
        ' Only the "Name" index's ID is kept, so it can become the primary index after the folder
        ' table exists.
        Dim primary As Integer = cabinets.AddCabinetIndex(id, "Name", 1, 0)
        cabinets.AddCabinetIndex(id, "Born", 2, 3)
        cabinets.CreateFolderTable(id)
        ' SetPrimaryIdx comes after CreateFolderTable and the index calls, in the wizard's order.
        cabinets.SetPrimaryIdx(id, primary)
        cabinets.CreateFolderTab(id, "Letters")
        cabinets.CreateFolderTab(id, "Bills")
        Return id
    End Function

End Module
