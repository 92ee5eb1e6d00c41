Imports GarviLin.DAL

Namespace GarviLin.BLL.Business
    ''' <summary>The subjects (tkbMonHoc) of some curricula.</summary>
    Partial Public Class MonHoc_BLL
        Private ReadOnly mID_dt() As Integer, mID_bm As Integer

        ''' <summary>dsID_dt: the curricula, a comma list ("0,3,5"); ID_bm: only that department's
        ''' subjects, 0 = all.</summary>
        Public Sub New(ByVal dsID_dt As String, ByVal ID_bm As Integer)
            mID_dt = KeHoachMon_BLL.Ids(dsID_dt)
            mID_bm = ID_bm
        End Sub

        ''' <summary>Chon False, ID_mon, Ky_hieu, Ten_mon by code.</summary>
        Public ReadOnly Property DanhSachMonHoc() As DataTable
            Get
                Return DataAccess.GetDataTable("SELECT false AS ""Chon"", m.ID_mon, m.Ky_hieu, m.Ten_mon FROM tkbMonHoc m WHERE (@p1 = 0 OR m.ID_bm = @p1)" &
                    " AND m.ID_mon IN (SELECT ID_mon FROM svChuongTrinhDaoTaoChiTiet WHERE ID_dt = ANY(@p0)) ORDER BY m.Ky_hieu, m.ID_mon", mID_dt, mID_bm)
            End Get
        End Property
    End Class
End Namespace
