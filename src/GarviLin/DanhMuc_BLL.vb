Imports GarviLin.DAL

Namespace GarviLin.BLL.Business
    ''' <summary>Catalogue tables read as lists for combos.</summary>
    Partial Public Class DanhMuc_BLL
        ''' <summary>The table's ID and name columns (e.g. "tkbBoMon", "ID_bm", "Bo_mon"), by ID.</summary>
        Public Function DanhMuc_Load(ByVal Table As String, ByVal ID As String, ByVal Name As String) As DataTable
            Return DataAccess.GetDataTable("SELECT " & ID & ", " & Name & " FROM " & Table & " ORDER BY " & ID)
        End Function

        ''' <summary>The rows of a catalogue SELECT (the callers' own statement).</summary>
        Public Function DanhMuc_Load(ByVal sql As String) As DataTable
            Return DataAccess.GetDataTable(sql)
        End Function

        ''' <summary>The rows of a catalogue SELECT (the callers' own statement).</summary>
        Public Function LoadDanhMuc(ByVal sql As String) As DataTable
            Return DataAccess.GetDataTable(sql)
        End Function

        ''' <summary>The database server's date and time.</summary>
        Public Function GetDateServer() As Date
            Return CDate(DataAccess.ExecuteScalar("SELECT localtimestamp"))
        End Function

        ''' <summary>The shifts: Ca (-1 unset, 0 morning, 1 afternoon, 2 evening), Ten_ca.</summary>
        Public Function DanhMuc_CaHoc_Load() As DataTable
            Return DataAccess.GetDataTable("SELECT Ca, Ten_ca FROM tkbCaHoc ORDER BY Ca")
        End Function
    End Class
End Namespace
