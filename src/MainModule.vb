Imports System.Data.Common

''' <summary>
''' Session values that the menu program sets after login, and the company database access that
''' every screen shares.
''' </summary>
Public Module MainModule
    Public sComponentPath As String = ""
    Public sStartupPath As String = ""
    Public sMenudesc As String = ""
    Public sCompName As String = ""
    Public scompnameprint As String = ""
    Public sUserId As String = ""
    Public sAccess As String = ""
    Public sBranCode As Integer
    Public dtbranches As DataTable
    Public snoofbranches As Integer
    Public mdatefm As Date
    Public mdateto As Date
    Public sDtQuery As String = ""
    Public sDTDefaultFMT As String = ""
    Public sReportLimitDays As Integer
    Public sYearTag As String = ""
    Public sbranlist As String = ""
    Public dsnCompType As String = ""
    Public dsnCompStr As String = ""

    ''' <summary>
    ''' Runs a query through the ADO.NET provider named by dsnType and returns its rows with a
    ''' 1-based sequence column rowid first. Values bind in order to the query's ? markers.
    ''' </summary>
    Public Function getdataseq(ByVal dsnType As String, ByVal dsnStr As String, ByVal query As String, ByVal ParamArray values() As Object) As DataTable
        Dim factory As DbProviderFactory = DbProviderFactories.GetFactory(dsnType)
        Dim dt As New DataTable
        Using con As DbConnection = factory.CreateConnection()
            con.ConnectionString = dsnStr
            Using cmd As DbCommand = con.CreateCommand()
                cmd.CommandText = query
                For Each v In values
                    Dim p As DbParameter = cmd.CreateParameter()
                    p.Value = If(v, DBNull.Value)
                    cmd.Parameters.Add(p)
                Next
                Dim da As DbDataAdapter = factory.CreateDataAdapter()
                da.SelectCommand = cmd
                da.Fill(dt)
            End Using
        End Using
        dt.Columns.Add("rowid", GetType(Integer)).SetOrdinal(0)
        For i As Integer = 0 To dt.Rows.Count - 1
            dt.Rows(i)("rowid") = i + 1
        Next
        Return dt
    End Function
End Module
