''' <summary>
''' Inventory masters read from the company database.
''' </summary>
Public Module ICModule
    ''' <summary>
    ''' Locations with the given code and description; an empty argument matches every location.
    ''' </summary>
    Public Function GetICLoca(ByVal sLocaCode As String, ByVal sLocaDesc As String) As DataTable
        Return getdataseq(dsnCompType, dsnCompStr,
            "select locacode,locadesc from icloca where (?='' or cast(locacode as varchar)=?) and (?='' or locadesc=?) order by locacode",
            sLocaCode, sLocaCode, sLocaDesc, sLocaDesc)
    End Function

    Public Function GetStockTypes() As DataTable
        Return getdataseq(dsnCompType, dsnCompStr, "select stocktypecode,stocktypedesc from icstocktype order by stocktypecode")
    End Function
End Module
