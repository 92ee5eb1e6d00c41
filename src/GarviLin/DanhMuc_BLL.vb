Imports GarviLin.DAL

Namespace GarviLin.BLL.Business
    ''' <summary>Catalogue tables read as lists for combos.</summary>
    Partial Public Class DanhMuc_BLL
        ''' <summary>The table's ID and name columns (e.g. "tkbBoMon", "ID_bm", "Bo_mon"), by ID.</summary>
        Public Function DanhMuc_Load(ByVal Table As String, ByVal ID As String, ByVal Name As String) As DataTable
            Return DataAccess.GetDataTable("SELECT " & ID & ", " & Name & " FROM " & Table & " ORDER BY " & ID)
        End Function

        ''' <summary>Runs a whole SELECT written by the form.</summary>
        Public Function LoadDanhMuc(ByVal sql As String) As DataTable
            Return DataAccess.GetDataTable(sql)
        End Function
    End Class
End Namespace
