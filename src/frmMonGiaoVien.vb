Imports GarviLin.UniLibrary
Public Class frmMonGiaoVien
    'Task: Gán số lượng giáo viên
    Private Loader As Boolean = False
    Private mHoc_ky As Integer = 0
    Private mNam_hoc As String = ""
    ''' <summary>
    ''' Set to True only after every grid row has been written without an exception, and exposed
    ''' through Save so the caller can tell whether anything was stored.
    ''' </summary>
    Private mSave As Boolean = False
    ''' <summary>
    ''' The term and year are stored and the business object is built before the base dialog opens,
    ''' because the Load handler reads these fields and Load_data queries through mclsMon.
    ''' </summary>
    Public Overloads Sub ShowDialog(ByVal Hoc_ky As Integer, ByVal Nam_hoc As String)
        mclsMon = New GarviLin.BLL.Business.KeHoachMon_BLL(Hoc_ky, Nam_hoc, 0, 0)
        mHoc_ky = Hoc_ky
        mNam_hoc = Nam_hoc
        MyBase.ShowDialog()
    End Sub
    Private dndMouseDownRow As Integer
    Private dndMouseDownCol As Integer
    Private Drop As Boolean = False
    Private mclsGiaoVien As GarviLin.BLL.Business.GiangVien_BLL = New GarviLin.BLL.Business.GiangVien_BLL
    Private mclsMon As GarviLin.BLL.Business.KeHoachMon_BLL
    Private Sub frmPhanGiaoVien_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Delete Then
            mdlCommon.HandleCombo_Delkey(Me)
        End If
    End Sub
    Private Sub frmMonGiaoVien_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetUpDataGridView(Me.grdLop)
        Add_Hocky(cmbHoc_ky)
        Add_Namhoc(cmbNam_hoc)
        cmbHoc_ky.SelectedValue = mHoc_ky
        cmbNam_hoc.Text = mNam_hoc
        ' The grid is filled only when a positive term and a non-empty year were passed in;
        ' otherwise it stays empty until the user picks values in the combos.
        If mHoc_ky > 0 And mNam_hoc <> "" Then
            Load_data()
        End If
        ' Loader becomes True only after the combos are filled and preset, so the
        ' SelectedIndexChanged events raised during setup exit early instead of reloading the
        ' grid.
        Loader = True
        SetQuyenTruyCap(cmdSave, Nothing, Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Builds one grid row per distinct subject from the subject list and fills in the stored
    ''' teacher count for each.
    ''' </summary>
    Private Sub Load_data()
        Dim mView As DataView = mclsMon.DanhSachHocPhan().DefaultView
        Dim mGV As DataView = mclsMon.Load_MonGiaoVien(mHoc_ky, mNam_hoc).DefaultView
        ' Sorting by ID_mon puts duplicate subject rows next to each other, so comparing with the
        ' previous ID keeps only the first row of each run; for IDs 7, 5, 5 the grid gets rows 5
        ' and 7.
        mView.Sort = "ID_mon"
        Dim mMon As Integer = 0
        Dim mDtb As DataTable = New DataTable
        mDtb.Columns.Add("ID_mon")
        mDtb.Columns.Add("Ky_hieu")
        mDtb.Columns.Add("Ten_mon")
        mDtb.Columns.Add("So_hoc_trinh")
        mDtb.Columns.Add("So_giao_vien")
        Dim mRow As DataRow
        For i As Integer = 0 To mView.Count - 1
            If mMon <> mView(i)("ID_mon") Then
                mRow = mDtb.NewRow
                mRow("ID_mon") = mView(i)("ID_mon")
                mRow("Ky_hieu") = mView(i)("Ky_hieu")
                mRow("Ten_mon") = mView(i)("Ten_mon")
                mRow("So_hoc_trinh") = mView(i)("So_hoc_trinh")
                ' Each subject defaults to one teacher; a matching stored count replaces it, a
                ' stored 0 is shown as 1, and if several stored rows match, the last one wins.
                mRow("So_giao_vien") = 1
                For j As Integer = 0 To mGV.Count - 1
                    If mView(i)("ID_mon") = mGV(j)("ID_mon") Then
                        If mGV(j)("So_luong") = 0 Then
                            mRow("So_giao_vien") = 1
                        Else
                            mRow("So_giao_vien") = mGV(j)("So_luong")
                        End If
                    End If
                Next
                mDtb.Rows.Add(mRow)
                mMon = CInt(mView(i)("ID_mon"))
            End If
        Next
        Me.grdLop.DataSource = mDtb.DefaultView
    End Sub

    Private Sub frmPhanGiaoVien_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim formGraphics As System.Drawing.Graphics = e.Graphics
        Using myBrush As System.Drawing.Brush = New System.Drawing.Drawing2D.LinearGradientBrush(New Rectangle(0, 0, Me.Width, Me.Height), gBgColor1, gBgColor2, 90)
            formGraphics.FillRectangle(myBrush, 0, 0, Me.Width, Me.Height)
        End Using
    End Sub
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            ' Reads back the view bound in Load_data, so values edited in the grid are the ones
            ' saved.
            Dim mView As DataView = CType(grdLop.DataSource, DataView)
            For i As Integer = 0 To mView.Count - 1
                ' An existing record is updated only when the cell is non-empty; a missing record
                ' is inserted, with a blank cell stored as 0.
                If mclsMon.CheckExist_MonGiaoVien(mHoc_ky, mNam_hoc, CInt(mView(i)("ID_mon"))) = True Then
                    If mView(i)("So_giao_vien").ToString <> "" Then
                        mclsMon.Update_MonGiaoVien(mHoc_ky, mNam_hoc, CInt(mView(i)("ID_mon")), CInt(mView(i)("So_giao_vien")))
                    End If
                Else
                    mclsMon.Insert_MonGiaoVien(mHoc_ky, mNam_hoc, CInt(mView(i)("ID_mon")), _
                            CInt(IIf(mView(i)("So_giao_vien").ToString = "", 0, mView(i)("So_giao_vien"))))
                End If
            Next
            Thongbao("Bạn đã cập nhật số lượng giáo viên thành công !", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
            mSave = True
        Catch ex As Exception
            ' Rows written before the failing one stay saved, and mSave keeps its previous value.
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Public Property Save() As Boolean
        Get
            Return mSave
        End Get
        Set(ByVal value As Boolean)
            mSave = value
        End Set
    End Property

    Private Sub cmbHoc_ky_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbHoc_ky.SelectedIndexChanged, cmbNam_hoc.SelectedIndexChanged
        If Not Loader Then Exit Sub
        ' Both combos share this handler; a change to either rebuilds the business object for the
        ' new term and year and reloads the grid.
        mHoc_ky = CInt(cmbHoc_ky.SelectedValue)
        mNam_hoc = cmbNam_hoc.Text
        mclsMon = New GarviLin.BLL.Business.KeHoachMon_BLL(mHoc_ky, mNam_hoc, 0, 0)
        Load_data()
    End Sub
End Class
