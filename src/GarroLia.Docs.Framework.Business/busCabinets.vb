' Gives the forms one entry point for containers, cabinets, indexes and folder tabs. Most members
' make a new datCabinets and pass their arguments straight through, so nothing is kept between
' calls. Four members add steps of their own. GetCabinetInfo turns the first cabinet row into a
' CabinetInfo, and GetCabinetContainerPath chains that to a container lookup. DeleteIndexes makes
' two data calls in order, and CreateFolderTable reads the index list before asking for the table.
Imports GarroLia.Docs.Framework.Data

''' <summary>
''' Containers, cabinets, their indexes and tabs. Each method hands on to datCabinets; the folder
''' table is built from the cabinet's index rows, and a cabinet's container path is read from its
''' container's row.
''' </summary>
Public Class busCabinets

    ''' <summary>What a cabinet list or folder list needs of the open cabinet.</summary>
    Public Class CabinetInfo
        ''' <summary>
        ''' Stays 0, with the other fields empty, when GetCabinetInfo finds no row.
        ''' </summary>
        Public CabinetID As Integer
        Public Name As String
        Public ContainerID As Integer
        Public DisplayIdx As Integer
    End Class

    ''' <summary>
    ''' Each pass-through returns or fills exactly what the matching datCabinets call does. Every
    ''' call makes a fresh data-layer object.
    ''' </summary>
    Public Function AddContainer(ByVal Name As String, ByVal DirectoryPath As String) As Integer
        Return New datCabinets().AddContainer(Name, DirectoryPath)
    End Function

    Public Function EditContainer(ByVal ContainerID As Integer, ByVal Name As String, ByVal DirectoryPath As String) As Integer
        Return New datCabinets().EditContainer(ContainerID, Name, DirectoryPath)
    End Function

    Public Sub GetContainerList(ByRef dtContainers As DataTable)
        Call New datCabinets().GetContainerList(dtContainers)
    End Sub

    Public Sub GetCabinetList(ByRef dtCabinets As DataTable)
        Call New datCabinets().GetCabinetList(dtCabinets)
    End Sub

    Public Sub GetCabinetList(ByVal ContainerID As Integer, ByRef dtCabinets As DataTable)
        Call New datCabinets().GetCabinetList(ContainerID, dtCabinets)
    End Sub

    Public Sub GetCabinet(ByVal CabinetID As Integer, ByRef dtCabinet As DataTable)
        Call New datCabinets().GetCabinet(CabinetID, dtCabinet)
    End Sub

    ''' <summary>
    ''' Reads the row through GetCabinet and uses only the first row. A missing cabinet gives a
    ''' CabinetInfo with zero IDs and a Nothing Name instead of an error.
    ''' </summary>
    Public Function GetCabinetInfo(ByVal CabinetID As Integer) As CabinetInfo
        Dim dt As New DataTable
        GetCabinet(CabinetID, dt)
        Dim info As New CabinetInfo
        If dt.Rows.Count > 0 Then
            info.CabinetID = CabinetID
            info.Name = dt.Rows(0)("Name").ToString
            ' CInt throws if ContainerID or DisplayIdx holds a database null.
            info.ContainerID = CInt(dt.Rows(0)("ContainerID"))
            info.DisplayIdx = CInt(dt.Rows(0)("DisplayIdx"))
        End If
        Return info
    End Function

    ''' <summary>The root folder of the cabinet's container; its documents lie under DocContainer\C&lt;id&gt;.</summary>
    Public Function GetCabinetContainerPath(ByVal CabinetID As Integer) As String
        Dim dt As New DataTable
        ' A missing cabinet gives ContainerID 0, so the lookup then asks for container 0.
        Call New datCabinets().GetContainer(GetCabinetInfo(CabinetID).ContainerID, dt)
        ' A missing container row yields an empty path rather than an exception.
        If dt.Rows.Count = 0 Then Return String.Empty
        ' Trimmed so that trailing blanks stored with the path don't reach callers that build on
        ' it.
        Return dt.Rows(0)("DirectoryPath").ToString.Trim
    End Function

    Public Function AddCabinet(ByVal Name As String, ByVal ContainerID As Integer) As Integer
        Return New datCabinets().AddCabinet(Name, ContainerID)
    End Function

    Public Sub RenameCabinet(ByVal CabinetID As Integer, ByVal NewCabinetName As String)
        Call New datCabinets().RenameCabinet(CabinetID, NewCabinetName)
    End Sub

    Public Sub DeleteCabinet(ByVal CabinetID As Integer)
        Call New datCabinets().DeleteCabinet(CabinetID)
    End Sub

    Public Function AddCabinetIndex(ByVal CabinetID As Integer, ByVal IndexName As String, ByVal IndexOrder As Integer, ByVal Type As Byte) As Integer
        Return New datCabinets().AddCabinetIndex(CabinetID, IndexName, IndexOrder, Type)
    End Function

    Public Function AddFolderColumn(ByVal CabinetID As Integer, ByVal IndexID As Integer, ByVal Type As Byte) As Integer
        Return New datCabinets().AddFolderColumn(CabinetID, IndexID, Type)
    End Function

    ''' <summary>Removes an index's column from the folder table, then its Indices row.</summary>
    Public Sub DeleteIndexes(ByVal CabinetID As Integer, ByVal IndexID As Integer)
        Dim d As New datCabinets
        d.DeleteIndexFromFolders(CabinetID, IndexID)
        ' Both calls share one datCabinets. If the first call throws, the Indices row stays.
        d.DeleteIndexFromIndicies(IndexID)
    End Sub

    Public Sub RenameIndex(ByVal NewIndexName As String, ByVal IndexID As Integer)
        Call New datCabinets().RenameIndex(NewIndexName, IndexID)
    End Sub

    Public Sub SetIndexOrderID(ByVal IndexID As Integer, ByVal OrderID As Integer)
        Call New datCabinets().SetIndexOrderID(IndexID, OrderID)
    End Sub

    Public Sub SetPrimaryIdx(ByVal CabinetID As Integer, ByVal IdxID As Integer)
        Call New datCabinets().SetPrimaryIdx(CabinetID, IdxID)
    End Sub

    Public Sub GetCabinetIndexNames(ByVal CabinetID As Integer, ByRef dtIndexNames As DataTable)
        Call New datCabinets().GetCabinetIndexNames(CabinetID, dtIndexNames)
    End Sub

    Public Sub GetCabinetIndexNamesNoAutoIndexes(ByVal CabinetID As Integer, ByRef dtIndexNames As DataTable)
        Call New datCabinets().GetCabinetIndexNamesNoAutoIndexes(CabinetID, dtIndexNames)
    End Sub

    ''' <summary>Creates the cabinet's folder table with one column per index it has now.</summary>
    Public Sub CreateFolderTable(ByVal CabinetID As Integer)
        Dim dtIndexes As New DataTable
        ' Columns come from the index rows present at this moment. Indexes added afterwards are
        ' not part of this table; AddFolderColumn adds a column separately.
        GetCabinetIndexNames(CabinetID, dtIndexes)
        Call New datCabinets().CreateFolderTable(CabinetID, dtIndexes)
    End Sub

    Public Sub CreateFolderTab(ByVal CabinetID As Integer, ByVal TabName As String)
        Call New datCabinets().CreateFolderTab(CabinetID, TabName)
    End Sub

End Class
