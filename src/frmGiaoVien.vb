''' <summary>
''' A dialog for entering or editing one lecturer record, with lookup combo boxes for faculty,
''' academic title, degree, job title, position and department. setValueToUI copies an existing
''' GiangVien into the controls, and getValueFromUI builds a new GiangVien from them. The add button
''' closes the form only after ValidForm passes, setting Thoat to False, while the close button sets
''' Thoat to True, so the flag records how the dialog ended. The combos are filled once, guarded by
''' LoaderCombobox, which both the Load handler and setValueToUI rely on.
''' </summary>
Public Class frmGiaoVien

    Private mThoat As Boolean

    Public Property Thoat() As Boolean
        Get
            Return mThoat
        End Get
        Set(ByVal Value As Boolean)
            mThoat = Value
        End Set
    End Property

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        ' Takes focus off whatever input the user was in before the fields are checked, so that
        ' control's leave processing has run first.
        lblBoMon.Focus()

        ' ValidForm has already marked each failing field, so this message stays general.
        If Not ValidForm() Then
            Thongbao("Bạn phải nhập đầy đủ thông tin có dấu đỏ bên cạnh!", MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
            Exit Sub
        End If

        Thoat = False
        Me.Close()
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Thoat = True
        Me.Close()
    End Sub

    Private Sub frmGiaoVien_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' If setValueToUI already ran before the form was shown, the flag makes this a no-op, so
        ' the selections it set are not lost to a rebinding.
        LoadCombox()
    End Sub
    ''' <summary>
    ''' Always returns a new object. If any assignment throws, the error is shown and the partly
    ''' filled object is still returned rather than Nothing.
    ''' </summary>
    Function getValueFromUI() As GarviLin.Entity.Entity.GiangVien
        Dim objGiangVien As New GarviLin.Entity.Entity.GiangVien
        Try
            objGiangVien.Ma_cb = txtMaCanBo.Text.Trim
            objGiangVien.Ho_ten = txtHoTen.Text.Trim
            ' Gender is stored as 0 for rdbNam and 1 otherwise; setValueToUI maps 0 back to rdbNam
            ' and anything else to rdbNu.
            If rdbNam.Checked Then
                objGiangVien.ID_gioi_tinh = 0
            Else
                objGiangVien.ID_gioi_tinh = 1
            End If


            ' An unchecked picker means no birth date and is stored as an empty string, which
            ' setValueToUI detects through ToString = "".
            If dtpNgaySinh.Checked Then
                objGiangVien.Ngay_sinh = dtpNgaySinh.Value.Date
            Else
                objGiangVien.Ngay_sinh = ""
            End If


            ' Each ID takes whatever SelectedValue holds, including nothing when no item in that
            ' combo is selected.
            objGiangVien.ID_khoa = cmbKhoa.SelectedValue
            objGiangVien.ID_hoc_ham = cmbHocHam.SelectedValue
            objGiangVien.ID_hoc_vi = cmbHocVi.SelectedValue
            objGiangVien.ID_chuc_danh = cmbChucDanh.SelectedValue
            objGiangVien.ID_chuc_vu = cmbChucVu.SelectedValue
            ' Phone, address and email are stored untrimmed, unlike the other text fields.
            objGiangVien.So_dien_thoai = txtSo_dien_thoai.Text
            objGiangVien.Dia_chi_lien_he = txtDia_chi_lien_he.Text
            objGiangVien.Email = txtEmail.Text
            objGiangVien.Co_huu = chkCo_huu.Checked
            objGiangVien.Thinh_giang = chkThinh_giang.Checked
            objGiangVien.Kiem_giang = chkKiem_giang.Checked
            objGiangVien.Not_active = chkNot_active.Checked
            objGiangVien.So_tai_khoan = txtSo_tai_khoan.Text.Trim
            objGiangVien.Chu_tai_khoan = txtChu_tai_khoan.Text.Trim
            objGiangVien.Ma_so_thue = txtMa_so_thue_ca_nhan.Text.Trim
            objGiangVien.CMTND = txtCMTND.Text.Trim
            ' When the issue date picker is unchecked the field is left untouched, keeping
            ' whatever value a new GiangVien starts with.
            If dtpNgay_cap_CMND.Checked Then objGiangVien.Ngay_cap_CMND = dtpNgay_cap_CMND.Value.Date
            objGiangVien.Noi_cap_CMND = txtNoi_cap_CMND.Text.Trim
            objGiangVien.Ten_ngan_hang = txtTen_ngan_hang.Text.Trim
            objGiangVien.Chi_nhanh_ngan_hang = txtChi_nhanh_ngan_hang.Text.Trim
            objGiangVien.Chuyen_mon_dao_tao = txtChuyen_mon_dao_tao.Text.Trim
            objGiangVien.Tham_nien_giang_day = txtTham_nien_giang_day.Text.Trim

        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
        Return objGiangVien
    End Function
    Sub setValueToUI(ByVal objGiangVien As GarviLin.Entity.Entity.GiangVien)
        Try
            ' The combos must be bound before the SelectedValue assignments below, or there would
            ' be no items for those values to match.
            LoadCombox()
            txtMaCanBo.Text = objGiangVien.Ma_cb
            txtHoTen.Text = objGiangVien.Ho_ten
            If objGiangVien.ID_gioi_tinh = 0 Then
                rdbNam.Checked = True
            Else
                rdbNu.Checked = True
            End If
            ' An empty birth date unchecks the picker instead of assigning a value.
            If objGiangVien.Ngay_sinh.ToString = "" Then
                dtpNgaySinh.Checked = False
            Else
                dtpNgaySinh.Value = objGiangVien.Ngay_sinh
                dtpNgaySinh.Checked = True
            End If

            cmbKhoa.SelectedValue = objGiangVien.ID_khoa
            cmbHocHam.SelectedValue = objGiangVien.ID_hoc_ham
            cmbHocVi.SelectedValue = objGiangVien.ID_hoc_vi
            cmbChucDanh.SelectedValue = objGiangVien.ID_chuc_danh
            cmbChucVu.SelectedValue = objGiangVien.ID_chuc_vu
            txtSo_dien_thoai.Text = objGiangVien.So_dien_thoai
            txtDia_chi_lien_he.Text = objGiangVien.Dia_chi_lien_he
            txtEmail.Text = objGiangVien.Email
            chkCo_huu.Checked = objGiangVien.Co_huu
            chkKiem_giang.Checked = objGiangVien.Kiem_giang
            chkThinh_giang.Checked = objGiangVien.Thinh_giang
            chkNot_active.Checked = objGiangVien.Not_active
            txtSo_tai_khoan.Text = objGiangVien.So_tai_khoan
            txtChu_tai_khoan.Text = objGiangVien.Chu_tai_khoan
            txtMa_so_thue_ca_nhan.Text = objGiangVien.Ma_so_thue
            ' Only the first department in dsBoMon is shown; with an empty list the department
            ' combo keeps its current selection.
            If objGiangVien.dsBoMon.Count > 0 Then
                Dim objBoMon As GarviLin.Entity.Entity.BoMon = objGiangVien.dsBoMon(0)
                cmbBoMon.SelectedValue = objBoMon.ID_bm
            End If
            txtCMTND.Text = objGiangVien.CMTND
            ' Date.MinValue counts as no issue date. In that case the picker's checked state is
            ' left as it was, not cleared as the birth date picker is.
            If objGiangVien.Ngay_cap_CMND <> Date.MinValue AndAlso IsDate(objGiangVien.Ngay_cap_CMND) Then
                dtpNgay_cap_CMND.Value = objGiangVien.Ngay_cap_CMND
                dtpNgay_cap_CMND.Checked = True
            End If
            txtNoi_cap_CMND.Text = objGiangVien.Noi_cap_CMND
            txtTen_ngan_hang.Text = objGiangVien.Ten_ngan_hang
            txtChi_nhanh_ngan_hang.Text = objGiangVien.Chi_nhanh_ngan_hang
            txtChuyen_mon_dao_tao.Text = objGiangVien.Chuyen_mon_dao_tao
            txtTham_nien_giang_day.Text = objGiangVien.Tham_nien_giang_day
        Catch ex As Exception
            Thongbao(ex.Message, MsgBoxStyle.Information, "Thông báo", ContentAlignment.MiddleCenter)
        End Try
    End Sub

    ''' <summary>
    ''' Set to True only after all six combos are filled, so if a lookup throws partway through, the
    ''' next call starts again from the first combo.
    ''' </summary>
    Dim LoaderCombobox As Boolean = False
    Sub LoadCombox()
        If LoaderCombobox Then Exit Sub
        Dim objKhoa As New GarviLin.BLL.Business.Khoa_BLL
        FillCombo(cmbKhoa, objKhoa.DanhMucKhoa)

        Dim objChucDanhCanBo As New GarviLin.BLL.Business.ChucDanhCanBo_BLL
        FillCombo(cmbChucDanh, objChucDanhCanBo.ChucDanhCanBo)

        Dim objChucVu As New GarviLin.BLL.Business.ChucVu_BLL
        FillCombo(cmbChucVu, objChucVu.DanhMucChucVu)

        Dim objHocHam As New GarviLin.BLL.Business.HocHam_BLL
        FillCombo(cmbHocHam, objHocHam.DanhMucHocHam)

        Dim objHocVi As New GarviLin.BLL.Business.HocVi_BLL
        FillCombo(cmbHocVi, objHocVi.DanhMucHocVi)

        Dim objBoMon As New GarviLin.BLL.Business.BoMon_BLL
        FillCombo(cmbBoMon, objBoMon.DanhMucBoMon(0))

        LoaderCombobox = True
    End Sub
    ''' <summary>
    ''' Each rule updates isValid without returning early, so every failing field gets an error
    ''' mark. Focus ends on the last failing field checked.
    ''' </summary>
    Private Function ValidForm() As Boolean
        Dim isValid As Boolean = True
        ErrorProvider1.Dispose()
        ' Because of ElseIf, the name is checked only when the staff code is present. With both
        ' empty, only the code field is marked.
        If txtMaCanBo.Text = "" Then
            ErrorProvider1.SetError(txtMaCanBo, "Bạn phải mã cán bộ !")
            txtMaCanBo.Focus()
            isValid = False
        ElseIf txtHoTen.Text = "" Then
            ErrorProvider1.SetError(txtHoTen, "Phải nhập tên cán bộ !")
            txtHoTen.Focus()
            isValid = False
        End If
        Dim objThamSo As New GarviLin.BLL.Business.ThamSoHeThong_BLL
        ' The system parameter is read on every validation. The department and bank rules below
        ' apply only when it equals that one value.
        Dim TenDonViSuDung As String = objThamSo.Doc_tham_so("Don_vi_su_dung")
        If TenDonViSuDung = "DHDAINAM" Then
            ' SelectedIndex below zero means no department is chosen.
            If cmbBoMon.SelectedIndex < 0 Then
                ErrorProvider1.SetError(cmbBoMon, "Phải chọn bộ môn của giảng viên!")
                cmbBoMon.Focus()
                isValid = False
            End If
            ' Each of the seven fields is tested on its own, so all blank ones are marked at once.
            ' If, say, both account number and email are blank, both get errors and focus lands on
            ' email.
            If chkThinh_giang.Checked Then
                '- Bắt buộc nhập thông tin tài khoản cho giảng viên thỉnh giảng:
                '1. Số tài khoản
                '2. Chủ tài khoản
                '3. Tên ngân hàng
                '4. Chi nhánh ngân hàng
                '5. Mã số thuế cá nhân
                '6. Số điện thoại
                '7. Email
                If txtSo_tai_khoan.Text.Trim = "" Then
                    ErrorProvider1.SetError(txtSo_tai_khoan, "Phải nhập số tài khoản!")
                    txtSo_tai_khoan.Focus()
                    isValid = False
                End If

                If txtChu_tai_khoan.Text.Trim = "" Then
                    ErrorProvider1.SetError(txtChu_tai_khoan, "Phải nhập chủ tài khoản!")
                    txtChu_tai_khoan.Focus()
                    isValid = False
                End If

                If txtTen_ngan_hang.Text.Trim = "" Then
                    ErrorProvider1.SetError(txtTen_ngan_hang, "Phải nhập tên ngân hàng!")
                    txtTen_ngan_hang.Focus()
                    isValid = False
                End If

                If txtChi_nhanh_ngan_hang.Text.Trim = "" Then
                    ErrorProvider1.SetError(txtChi_nhanh_ngan_hang, "Phải nhập chi nhánh ngân hàng!")
                    txtChi_nhanh_ngan_hang.Focus()
                    isValid = False
                End If


                If txtMa_so_thue_ca_nhan.Text.Trim = "" Then
                    ErrorProvider1.SetError(txtMa_so_thue_ca_nhan, "Phải nhập mã số thuế cá nhân!")
                    txtMa_so_thue_ca_nhan.Focus()
                    isValid = False
                End If


                If txtSo_dien_thoai.Text.Trim = "" Then
                    ErrorProvider1.SetError(txtSo_dien_thoai, "Phải nhập số điện thoại!")
                    txtSo_dien_thoai.Focus()
                    isValid = False
                End If


                If txtEmail.Text.Trim = "" Then
                    ErrorProvider1.SetError(txtEmail, "Phải nhập email!")
                    txtEmail.Focus()
                    isValid = False
                End If

            End If
        End If
        ' False if any rule above failed; cmdAdd_Click then keeps the form open.
        Return isValid
    End Function
End Class
