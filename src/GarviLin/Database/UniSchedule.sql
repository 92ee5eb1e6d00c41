-- UniSchedule database: the tables the program uses and the rows it needs to start.
-- Safe to run again on an existing database: it only adds what is missing.
-- Names are unquoted, spelled as the program's SQL spells them; the DAL reads the column
-- spellings back from the CREATE TABLE lines of this file.

-- The forms' SQL is partly SQL Server's dialect: ISNULL(a, b), 'a' + 'b', dates as dd/MM/yyyy.
CREATE OR REPLACE FUNCTION isnull(anyelement, anyelement) RETURNS anyelement
    LANGUAGE sql IMMUTABLE AS 'SELECT coalesce($1, $2)';
DO $$ BEGIN
    IF NOT EXISTS (SELECT 1 FROM pg_operator WHERE oprname = '+' AND oprleft = 'text'::regtype AND oprright = 'text'::regtype) THEN
        CREATE OPERATOR + (LEFTARG = text, RIGHTARG = text, FUNCTION = textcat);
    END IF;
    EXECUTE format('ALTER DATABASE %I SET datestyle = ''ISO, DMY''', current_database());
END $$;

-- Users, the classes each may see, and their rights.
CREATE TABLE IF NOT EXISTS htUsers (
    UserID serial PRIMARY KEY,
    UserName varchar(50) NOT NULL UNIQUE,
    Password varchar(100) NOT NULL DEFAULT '',
    Active integer NOT NULL DEFAULT 1,
    ID_khoa integer NOT NULL DEFAULT 0,
    ID_Bomon integer NOT NULL DEFAULT 0
);
CREATE TABLE IF NOT EXISTS htUsersLop (
    UserID integer NOT NULL REFERENCES htUsers ON DELETE CASCADE,
    ID_lop integer NOT NULL,
    PRIMARY KEY (UserID, ID_lop)
);
CREATE TABLE IF NOT EXISTS htUsersQuyen (
    UserID integer NOT NULL REFERENCES htUsers ON DELETE CASCADE,
    ID_quyen integer NOT NULL,
    Them integer NOT NULL DEFAULT 0,
    Sua integer NOT NULL DEFAULT 0,
    Xoa integer NOT NULL DEFAULT 0,
    PRIMARY KEY (UserID, ID_quyen)
);

-- System parameters: name and value.
CREATE TABLE IF NOT EXISTS htThamSoHeThong (
    ID_tham_so varchar(100) PRIMARY KEY,
    Gia_tri varchar(250) NOT NULL DEFAULT ''
);

-- What users changed (SaveLog).
CREATE TABLE IF NOT EXISTS htNhatKy (
    ID_nhat_ky serial PRIMARY KEY,
    UserName varchar(50) NOT NULL,
    Loai_su_kien integer NOT NULL,
    Noi_dung text NOT NULL,
    Thoi_gian timestamp NOT NULL DEFAULT now()
);

-- The administrator, with every right (724: unlock a term plan).
INSERT INTO htUsers (UserName, Password, Active) VALUES ('admin', 'admin', 1) ON CONFLICT DO NOTHING;
INSERT INTO htUsersQuyen (UserID, ID_quyen, Them, Sua, Xoa)
    SELECT UserID, q, 1, 1, 1 FROM htUsers, (VALUES (724)) AS v(q) WHERE UserName = 'admin' ON CONFLICT DO NOTHING;

-- Don_vi_su_dung is the customer code that switches per-customer branches; empty is none of them.
INSERT INTO htThamSoHeThong (ID_tham_so, Gia_tri) VALUES
    ('Licensed_To', 'Trường Đại học'),
    ('Don_vi_su_dung', ''),
    ('Tu_ngay_khong_sinh_tu_dong_theo_tuan', '0'),
    ('So_tiet_xep_tkb_mot_ngay', '5'),
    ('So_tiet_tuan_mac_dinh', '5'),
    ('Thu_bat_dau', '2'),
    ('Thu_ket_thuc', '7'),
    ('So_tiet_mac_dinh_chia_cap_tiet_tu_dong_ly_thuyet', '3'),
    ('So_tiet_mac_dinh_chia_cap_tiet_tu_dong_thuc_hanh', '3')
ON CONFLICT DO NOTHING;

-- Report definitions (the report stand-in's XML), stored under their names.
CREATE TABLE IF NOT EXISTS htReport (
    Ten_bao_cao varchar(100) PRIMARY KEY,
    Noi_dung text NOT NULL
);
-- One definition for every report the program prints: the title lines TieuDe1-4 (the callers set
-- them) and the columns a reader needs, each a column of the data its caller binds, with widths in
-- hundredths of an inch that fit the page (portrait about 620, landscape 900). ThoiKhoaBieuTuan
-- names none: its caller makes the columns from the shown grid's headers, so all of them print.
-- A database made before gets these where it still holds the first plain definition (titles
-- only, every data column); a definition imported since is kept.
INSERT INTO htReport (Ten_bao_cao, Noi_dung)
    SELECT n, format('<Reports><Report Name="%s" Landscape="%s"%s><Field Name="TieuDe1" FontSize="14" Bold="true"/><Field Name="TieuDe2" Bold="true"/><Field Name="TieuDe3"/><Field Name="TieuDe4"/>%s</Report></Reports>', n, l, a, c)
    FROM (VALUES
        ('RpKeHoachHocTapMonTrongKy', 'false', '', '<Column Field="Bo_mon" Caption="Bộ môn" Width="170"/><Column Field="Ky_hieu" Caption="Ký hiệu" Width="80"/>'
            || '<Column Field="Ten_mon" Caption="Tên môn" Width="250"/><Column Field="Tong_so_tiet" Caption="Tổng số tiết" Width="80" Align="Right"/>'),
        ('KeHoachChiTietMon_Mon', 'true', '', '<Column Field="Bo_mon" Caption="Bộ môn" Width="100"/><Column Field="Ten_lop" Caption="Tên lớp" Width="70"/>'
            || '<Column Field="So_sv" Caption="Số SV" Width="35" Align="Center"/><Column Field="Ky_hieu" Caption="Ký hiệu" Width="55"/><Column Field="Ten_mon" Caption="Tên môn" Width="135"/>'
            || '<Column Field="So_hoc_trinh" Caption="Số tín chỉ" Width="40" Align="Center"/><Column Field="Ten_loai_gio" Caption="Loại giờ" Width="55"/>'
            || '<Column Field="Top_thu" Caption="Tốp thứ" Width="35" Align="Center"/><Column Field="So_tiet_ctdt" Caption="S.tiết X.Lịch" Width="45" Align="Center"/>'
            || '<Column Field="So_tiet_tuan" Caption="S.tiết/ tuần" Width="45" Align="Center"/><Column Field="Tu_tuan" Caption="Từ tuần" Width="38" Align="Center"/>'
            || '<Column Field="Den_tuan" Caption="Đến tuần" Width="38" Align="Center"/><Column Field="Ten_ca_hoc" Caption="Ca học" Width="45"/>'
            || '<Column Field="Ho_ten" Caption="Giáo viên" Width="105"/><Column Field="Ten_phong" Caption="Phòng học" Width="55"/>'),
        ('KeHoachGiangDayHocTapLop', 'true', '', '<Column Field="Hoc_ky" Caption="Học kỳ" Width="40" Align="Center"/><Column Field="Nam_hoc" Caption="Năm học" Width="75"/>'
            || '<Column Field="Ky_hieu" Caption="Ký hiệu" Width="65"/><Column Field="Ten_mon" Caption="Tên môn" Width="200"/>'
            || '<Column Field="So_hoc_trinh" Caption="Số tín chỉ" Width="45" Align="Center"/><Column Field="Tong_so_tiet" Caption="Tổng số tiết" Width="50" Align="Center"/>'
            || '<Column Field="So_tiet_ctdt" Caption="S.tiết X.Lịch" Width="50" Align="Center"/><Column Field="Tu_tuan" Caption="Từ tuần" Width="40" Align="Center"/>'
            || '<Column Field="Den_tuan" Caption="Đến tuần" Width="40" Align="Center"/><Column Field="Tu_ngay" Caption="Từ ngày" Width="75" Align="Center"/>'
            || '<Column Field="Den_ngay" Caption="Đến ngày" Width="75" Align="Center"/><Column Field="Ghi_chu_kh_lop" Caption="Ghi chú" Width="130"/>'),
        ('ThongKeSoLieuMoLopTheoChuongTrinhKhung', 'false', '', '<Column Field="Ten_lop" Caption="Tên lớp" Width="85"/><Column Field="Ky_thu" Caption="Kỳ thứ" Width="40" Align="Center"/>'
            || '<Column Field="Ky_hieu" Caption="Ký hiệu" Width="65"/><Column Field="Ten_mon" Caption="Tên môn" Width="200"/>'
            || '<Column Field="So_hoc_trinh" Caption="Số tín chỉ" Width="45" Align="Center"/><Column Field="Tong_so_tiet" Caption="Tổng số tiết" Width="55" Align="Center"/>'
            || '<Column Field="So_tiet_ke_hoach" Caption="Số tiết kế hoạch" Width="65" Align="Center"/><Column Field="So_lop_mo" Caption="Số lớp mở" Width="55" Align="Center"/>'),
        ('KeHoachChiTietPhongHocHocKy', 'true', '', '<Column Field="Ten_phong" Caption="Phòng học" Width="60"/><Column Field="Ten_lop" Caption="Tên lớp" Width="70"/>'
            || '<Column Field="Ten_mon" Caption="Môn học" Width="150"/><Column Field="Ho_ten" Caption="Giáo viên" Width="115"/>'
            || '<Column Field="Giai_doan" Caption="Giai đoạn" Width="40" Align="Center"/><Column Field="Tu_tuan" Caption="Từ tuần" Width="38" Align="Center"/>'
            || '<Column Field="Den_tuan" Caption="Đến tuần" Width="38" Align="Center"/><Column Field="So_tiet_ctdt" Caption="S.tiết X.Lịch" Width="45" Align="Center"/>'
            || '<Column Field="So_tiet_tuan" Caption="S.tiết/ tuần" Width="45" Align="Center"/><Column Field="Thu" Caption="Thứ" Width="32" Align="Center"/>'
            || '<Column Field="Tu_tiet" Caption="Từ tiết" Width="38" Align="Center"/><Column Field="Tuan_hoc" Caption="Tuần học" Width="160"/>'),
        ('KeHoachChiTietMon_Lop', 'true', '', '<Column Field="Ten_lop" Caption="Tên lớp" Width="70"/><Column Field="Ten_mon" Caption="Môn học" Width="150"/>'
            || '<Column Field="Ho_ten" Caption="Giáo viên" Width="115"/><Column Field="Ten_phong" Caption="Phòng học" Width="60"/>'
            || '<Column Field="Giai_doan" Caption="Giai đoạn" Width="40" Align="Center"/><Column Field="Tu_tuan" Caption="Từ tuần" Width="38" Align="Center"/>'
            || '<Column Field="Den_tuan" Caption="Đến tuần" Width="38" Align="Center"/><Column Field="So_tiet_ctdt" Caption="S.tiết X.Lịch" Width="45" Align="Center"/>'
            || '<Column Field="So_tiet_tuan" Caption="S.tiết/ tuần" Width="45" Align="Center"/><Column Field="Thu" Caption="Thứ" Width="32" Align="Center"/>'
            || '<Column Field="Tu_tiet" Caption="Từ tiết" Width="38" Align="Center"/><Column Field="Tuan_hoc" Caption="Tuần học" Width="160"/>'),
        ('LichChuyenDe', 'false', '', '<Column Field="Ten_chuyen_de" Caption="Tên chuyên đề" Width="220"/><Column Field="So_tiet" Caption="Số tiết" Width="45" Align="Center"/>'
            || '<Column Field="Thu_hoc" Caption="Thứ" Width="50" Align="Center"/><Column Field="Tu_ngay" Caption="Từ ngày" Width="75" Align="Center"/>'
            || '<Column Field="Den_ngay" Caption="Đến ngày" Width="75" Align="Center"/><Column Field="Ghi_chu_chuyen_de" Caption="Ghi chú" Width="150"/>'),
        ('KeHoachLopHocKyTheoTuan', 'true', ' FontSize="7"', '<Column Field="Ten_lop" Caption="Tên lớp" Width="65"/><Column Field="Ten_mon" Caption="Tên môn" Width="125"/>'
            || '<Column Field="Ho_ten" Caption="Giáo viên" Width="100"/><Column Field="So_phong" Caption="Số phòng" Width="45"/>'
            || '<Column Field="Loai_gio" Caption="Loại giờ" Width="45"/><Column Field="Top_thu" Caption="Nhóm" Width="30" Align="Center"/>'
            || (SELECT string_agg(format('<Column Field="T.%s" Caption="%s" Width="18" Align="Center"/>', w, w), '' ORDER BY w) FROM generate_series(1, 26) AS w)),
        ('rpThoiKhoaBieuTimKiemLop', 'true', '', '<Column Field="Ten_lop" Caption="Tên lớp" Width="90"/><Column Field="Ten_mon" Caption="Tên môn" Width="190"/>'
            || '<Column Field="Ho_ten" Caption="Giáo viên" Width="140"/><Column Field="So_phong" Caption="Phòng học" Width="60"/>'
            || '<Column Field="Ngay_hoc" Caption="Ngày học" Width="75" Align="Center"/><Column Field="Ten_ca_hoc" Caption="Ca học" Width="45" Align="Center"/>'
            || '<Column Field="Tuan_thu" Caption="Tuần thứ" Width="40" Align="Center"/><Column Field="Thu" Caption="Thứ" Width="35" Align="Center"/>'
            || '<Column Field="Tiet" Caption="Cặp tiết" Width="40" Align="Center"/><Column Field="Tu_tiet" Caption="Từ tiết" Width="40" Align="Center"/>'
            || '<Column Field="Den_tiet" Caption="Đến tiết" Width="40" Align="Center"/><Column Field="So_tiet" Caption="Số tiết" Width="40" Align="Center"/>'),
        ('rpThoiKhoaBieuTimKiemPhong', 'true', '', '<Column Field="So_phong" Caption="Số phòng" Width="60"/><Column Field="ID_tang" Caption="Tầng" Width="35" Align="Center"/>'
            || '<Column Field="Ten_nha" Caption="Toà nhà" Width="90"/><Column Field="Ten_lop" Caption="Tên lớp" Width="85"/>'
            || '<Column Field="Ten_mon" Caption="Môn học" Width="170"/><Column Field="Ho_ten" Caption="Giáo viên" Width="140"/>'
            || '<Column Field="Ten_ca_hoc" Caption="Ca học" Width="45" Align="Center"/><Column Field="Thu" Caption="Thứ" Width="35" Align="Center"/>'
            || '<Column Field="Tiet" Caption="Cặp tiết" Width="40" Align="Center"/><Column Field="Tu_tiet" Caption="Từ tiết" Width="40" Align="Center"/>'
            || '<Column Field="Den_tiet" Caption="Đến tiết" Width="40" Align="Center"/><Column Field="So_tiet" Caption="Số tiết" Width="40" Align="Center"/>'),
        ('rpThoiKhoaBieuTimKiemGiaoVien', 'true', '', '<Column Field="Ma_cb" Caption="Mã CB" Width="60"/><Column Field="Ho_ten" Caption="Họ tên" Width="140"/>'
            || '<Column Field="Ten_mon" Caption="Môn học" Width="180"/><Column Field="Ten_lop" Caption="Tên lớp" Width="85"/>'
            || '<Column Field="So_phong" Caption="Tên phòng" Width="60"/><Column Field="Ten_ca_hoc" Caption="Ca học" Width="45" Align="Center"/>'
            || '<Column Field="Thu" Caption="Thứ" Width="35" Align="Center"/><Column Field="Tiet" Caption="Cặp tiết" Width="40" Align="Center"/>'
            || '<Column Field="Tu_tiet" Caption="Từ tiết" Width="40" Align="Center"/><Column Field="Den_tiet" Caption="Đến tiết" Width="40" Align="Center"/>'
            || '<Column Field="Tuan_thu" Caption="Tuần thứ" Width="40" Align="Center"/><Column Field="So_tiet" Caption="Số tiết" Width="40" Align="Center"/>'),
        ('RpKeHoachGiangVienTrongKy', 'true', '', '<Column Field="Ho_ten" Caption="Giáo viên" Width="115"/><Column Field="Ten_lop" Caption="Tên lớp" Width="70"/>'
            || '<Column Field="Ten_mon" Caption="Môn học" Width="150"/><Column Field="Ten_phong" Caption="Phòng học" Width="60"/>'
            || '<Column Field="Giai_doan" Caption="Giai đoạn" Width="40" Align="Center"/><Column Field="Tu_tuan" Caption="Từ tuần" Width="38" Align="Center"/>'
            || '<Column Field="Den_tuan" Caption="Đến tuần" Width="38" Align="Center"/><Column Field="So_tiet_ctdt" Caption="S.tiết X.Lịch" Width="45" Align="Center"/>'
            || '<Column Field="So_tiet_tuan" Caption="S.tiết/ tuần" Width="45" Align="Center"/><Column Field="Thu" Caption="Thứ" Width="32" Align="Center"/>'
            || '<Column Field="Tu_tiet" Caption="Từ tiết" Width="38" Align="Center"/><Column Field="Tuan_hoc" Caption="Tuần học" Width="160"/>'),
        ('rpDanhSachDoiBuGio', 'true', '', '<Column Field="Ten_lop" Caption="Tên lớp" Width="70"/><Column Field="Ten_mon" Caption="Tên môn" Width="135"/>'
            || '<Column Field="Ho_ten" Caption="Giáo viên" Width="115"/><Column Field="Tu_ngay" Caption="Ngày nghỉ" Width="75" Align="Center"/>'
            || '<Column Field="Tu_tiet" Caption="Tiết nghỉ" Width="40" Align="Center"/><Column Field="Den_ngay" Caption="Ngày dạy" Width="75" Align="Center"/>'
            || '<Column Field="Den_tiet" Caption="Tiết dạy" Width="40" Align="Center"/><Column Field="Ly_do" Caption="Lý do" Width="100"/>'
            || '<Column Field="Ghi_chu" Caption="Ghi chú" Width="90"/><Column Field="Trang_thai_dang_ky" Caption="Trạng thái đăng ký" Width="80"/>'
            || '<Column Field="Trang_thai_duyet" Caption="Trạng thái duyệt" Width="65"/>'),
        ('ThoiKhoaBieuTuan', 'true', ' FontSize="7"', ''),
        ('ThoiKhoaBieuLopHocKy', 'false', '', '<Column Field="Thu" Caption="Thứ" Width="35" Align="Center"/><Column Field="Tu_tiet" Caption="Từ tiết" Width="40" Align="Center"/>'
            || '<Column Field="Ten_mon" Caption="Môn học" Width="180"/><Column Field="Ho_ten" Caption="Giáo viên" Width="130"/>'
            || '<Column Field="Ten_phong" Caption="Phòng học" Width="65"/><Column Field="Tu_tuan" Caption="Từ tuần" Width="40" Align="Center"/>'
            || '<Column Field="Den_tuan" Caption="Đến tuần" Width="40" Align="Center"/><Column Field="So_tiet_tuan" Caption="S.tiết/ tuần" Width="45" Align="Center"/>')
    ) AS r (n, l, a, c)
ON CONFLICT (Ten_bao_cao) DO UPDATE SET Noi_dung = EXCLUDED.Noi_dung
    WHERE htReport.Noi_dung = format('<Reports><Report Name="%s" Landscape="true"><Field Name="TieuDe1" FontSize="14" Bold="true"/><Field Name="TieuDe2" Bold="true"/><Field Name="TieuDe3"/><Field Name="TieuDe4"/></Report></Reports>', EXCLUDED.Ten_bao_cao)
        -- or the swapped-hours list as this file gave it before (its dates too narrow to fit)
        OR htReport.Noi_dung = replace(replace(replace(EXCLUDED.Noi_dung, 'nghỉ" Width="75"', 'nghỉ" Width="65"'), 'dạy" Width="75"', 'dạy" Width="65"'), 'do" Width="100"', 'do" Width="120"');

-- Class catalogue: training systems (hệ), faculties (khoa), intakes (khóa học), majors (chuyên
-- ngành), training programmes (chương trình đào tạo, ID_dt) and the classes (lớp).
CREATE TABLE IF NOT EXISTS svHe (
    ID_he serial PRIMARY KEY,
    Ten_he varchar(100) NOT NULL
);
CREATE TABLE IF NOT EXISTS svKhoa (
    ID_khoa serial PRIMARY KEY,
    Ten_khoa varchar(200) NOT NULL
);
CREATE TABLE IF NOT EXISTS svKhoaHoc (
    Khoa_hoc integer PRIMARY KEY
);
CREATE TABLE IF NOT EXISTS svChuyenNganh (
    ID_chuyen_nganh serial PRIMARY KEY,
    Ma_chuyen_nganh varchar(20) NOT NULL UNIQUE,
    Chuyen_nganh varchar(200) NOT NULL
);
CREATE TABLE IF NOT EXISTS svChuongTrinhDaoTao (
    ID_dt serial PRIMARY KEY,
    ID_he integer NOT NULL REFERENCES svHe,
    ID_khoa integer NOT NULL REFERENCES svKhoa,
    Khoa_hoc integer NOT NULL REFERENCES svKhoaHoc,
    ID_chuyen_nganh integer NOT NULL REFERENCES svChuyenNganh
);
-- Ca_hoc: -1 no shift, 0/1/2 morning/afternoon/evening. Ra_truong: 0 still studying.
CREATE TABLE IF NOT EXISTS svLop (
    ID_lop serial PRIMARY KEY,
    Ten_lop varchar(100) NOT NULL,
    ID_he integer NOT NULL REFERENCES svHe,
    ID_khoa integer NOT NULL REFERENCES svKhoa,
    Khoa_hoc integer NOT NULL REFERENCES svKhoaHoc,
    ID_chuyen_nganh integer NOT NULL REFERENCES svChuyenNganh,
    ID_dt integer REFERENCES svChuongTrinhDaoTao,
    Nien_khoa varchar(20) NOT NULL DEFAULT '',
    So_sv integer NOT NULL DEFAULT 0,
    Ca_hoc integer NOT NULL DEFAULT -1,
    Ra_truong integer NOT NULL DEFAULT 0
);

-- Lecturers (Not_active: no longer teaching), departments (bộ môn) and each lecturer's
-- departments; subjects; year plans (kế hoạch năm) and plan rows (kế hoạch môn), one per class ×
-- subject × term (× group/stage). ID_cb 0 = no lecturer. Ca_hoc/Ca_thi/Thu_mac_dinh: -1 unset;
-- Loai_gio 0 unset, 1 theory, 2 practice; ID_phong 0 = no room.
CREATE TABLE IF NOT EXISTS tkbBoMon (
    ID_bm serial PRIMARY KEY,
    Bo_mon varchar(200) NOT NULL,
    ID_khoa integer NOT NULL DEFAULT 0
);
CREATE TABLE IF NOT EXISTS tkbGiaoVien (
    ID_cb serial PRIMARY KEY,
    Ma_cb varchar(20) NOT NULL,
    Ho_ten varchar(100) NOT NULL,
    ID_gioi_tinh integer NOT NULL DEFAULT 0,
    Ngay_sinh date,
    ID_khoa integer NOT NULL DEFAULT 0,
    ID_hoc_ham integer NOT NULL DEFAULT 0,
    ID_hoc_vi integer NOT NULL DEFAULT 0,
    ID_chuc_danh integer NOT NULL DEFAULT 0,
    ID_chuc_vu integer NOT NULL DEFAULT 0,
    So_dien_thoai varchar(50) NOT NULL DEFAULT '',
    Dia_chi_lien_he varchar(250) NOT NULL DEFAULT '',
    Email varchar(100) NOT NULL DEFAULT '',
    Co_huu boolean NOT NULL DEFAULT false,
    Thinh_giang boolean NOT NULL DEFAULT false,
    Kiem_giang boolean NOT NULL DEFAULT false,
    Not_active boolean NOT NULL DEFAULT false,
    So_tai_khoan varchar(50) NOT NULL DEFAULT '',
    Chu_tai_khoan varchar(100) NOT NULL DEFAULT '',
    Ma_so_thue varchar(50) NOT NULL DEFAULT '',
    CMTND varchar(50) NOT NULL DEFAULT '',
    Ngay_cap_CMND date,
    Noi_cap_CMND varchar(100) NOT NULL DEFAULT '',
    Ten_ngan_hang varchar(200) NOT NULL DEFAULT '',
    Chi_nhanh_ngan_hang varchar(200) NOT NULL DEFAULT '',
    Chuyen_mon_dao_tao varchar(200) NOT NULL DEFAULT '',
    Tham_nien_giang_day varchar(100) NOT NULL DEFAULT ''
);
CREATE TABLE IF NOT EXISTS tkbBoMonGiangVien (
    ID_cb integer NOT NULL REFERENCES tkbGiaoVien ON DELETE CASCADE,
    ID_bm integer NOT NULL REFERENCES tkbBoMon,
    PRIMARY KEY (ID_cb, ID_bm)
);
CREATE TABLE IF NOT EXISTS tkbMonHoc (
    ID_mon serial PRIMARY KEY,
    Ky_hieu varchar(20) NOT NULL,
    Ten_mon varchar(200) NOT NULL,
    So_hoc_trinh real NOT NULL DEFAULT 0,
    ID_bm integer NOT NULL DEFAULT 0
);
CREATE TABLE IF NOT EXISTS tkbKeHoachNam (
    ID_kh serial PRIMARY KEY,
    Nam_hoc varchar(20) NOT NULL,
    Tu_ngay date,
    Den_ngay date
);
CREATE TABLE IF NOT EXISTS tkbKeHoachMon (
    ID_kh_mon serial PRIMARY KEY,
    ID_lop integer NOT NULL REFERENCES svLop,
    ID_mon integer NOT NULL REFERENCES tkbMonHoc,
    ID_kh integer NOT NULL REFERENCES tkbKeHoachNam,
    Hoc_ky integer NOT NULL,
    Nam_hoc varchar(20) NOT NULL,
    STT_mon integer NOT NULL DEFAULT 0,
    So_hoc_trinh real NOT NULL DEFAULT 0,
    Top_thu integer NOT NULL DEFAULT 0,
    Tong_so_tiet integer NOT NULL DEFAULT 0,
    So_tiet_ctdt integer NOT NULL DEFAULT 0,
    So_tiet_tuan integer NOT NULL DEFAULT 0,
    Giai_doan integer NOT NULL DEFAULT 0,
    Tu_tuan integer NOT NULL DEFAULT 0,
    Den_tuan integer NOT NULL DEFAULT 0,
    Tu_ngay date,
    Den_ngay date,
    Loai_gio integer NOT NULL DEFAULT 0,
    Chia_cap_tiet varchar(50) NOT NULL DEFAULT '',
    Ca_hoc integer NOT NULL DEFAULT -1,
    ID_phong integer NOT NULL DEFAULT 0,
    Thu_mac_dinh integer NOT NULL DEFAULT -1,
    ID_cb integer NOT NULL DEFAULT 0,
    ID_cb_ho_tro integer NOT NULL DEFAULT 0,
    Tuan_thi integer NOT NULL DEFAULT 0,
    Ngay_thi date,
    Ca_thi integer NOT NULL DEFAULT -1,
    Hinh_thuc_thi varchar(50) NOT NULL DEFAULT ' ',
    Ghi_chu varchar(250) NOT NULL DEFAULT '',
    Locked_kh boolean NOT NULL DEFAULT false,
    ID_lop_gep integer NOT NULL DEFAULT 0,
    CreateUserName varchar(50) NOT NULL DEFAULT '',
    CreateDate timestamp NOT NULL DEFAULT now(),
    ModifyUserName varchar(50) NOT NULL DEFAULT '',
    ModifyDate timestamp
);

-- A lecturer's title (chức danh), position (chức vụ), academic rank (học hàm) and degree (học vị);
-- ID 0 is none.
CREATE TABLE IF NOT EXISTS tkbChucDanh (
    ID_chuc_danh integer PRIMARY KEY,
    Chuc_danh varchar(100) NOT NULL
);
CREATE TABLE IF NOT EXISTS tkbChucVu (
    ID_chuc_vu integer PRIMARY KEY,
    Chuc_vu varchar(100) NOT NULL
);
CREATE TABLE IF NOT EXISTS tkbHocHam (
    ID_hoc_ham integer PRIMARY KEY,
    Hoc_ham varchar(100) NOT NULL
);
CREATE TABLE IF NOT EXISTS tkbHocVi (
    ID_hoc_vi integer PRIMARY KEY,
    Hoc_vi varchar(100) NOT NULL
);
INSERT INTO tkbChucDanh VALUES (0, ''), (1, 'Trợ giảng'), (2, 'Giảng viên'), (3, 'Giảng viên chính'), (4, 'Giảng viên cao cấp') ON CONFLICT DO NOTHING;
INSERT INTO tkbChucVu VALUES (0, ''), (1, 'Hiệu trưởng'), (2, 'Phó hiệu trưởng'), (3, 'Trưởng khoa'), (4, 'Phó trưởng khoa'), (5, 'Trưởng bộ môn') ON CONFLICT DO NOTHING;
INSERT INTO tkbHocHam VALUES (0, ''), (1, 'Phó giáo sư'), (2, 'Giáo sư') ON CONFLICT DO NOTHING;
INSERT INTO tkbHocVi VALUES (0, ''), (1, 'Cử nhân'), (2, 'Kỹ sư'), (3, 'Thạc sĩ'), (4, 'Tiến sĩ'), (5, 'Tiến sĩ khoa học') ON CONFLICT DO NOTHING;

-- Plan symbols (kế hoạch ký hiệu): the marks of the week calendar, with their colour names.
CREATE TABLE IF NOT EXISTS tkbKeHoachKyHieu (
    ID_ky_hieu serial PRIMARY KEY,
    Ky_hieu varchar(20) NOT NULL,
    Ten_ky_hieu varchar(200) NOT NULL DEFAULT '',
    bgColorName varchar(50) NOT NULL DEFAULT '',
    txtColorName varchar(50) NOT NULL DEFAULT '',
    Hoc_van_hoa boolean NOT NULL DEFAULT false
);

-- How many lecturers teach each subject in a term (frmMonGiaoVien).
CREATE TABLE IF NOT EXISTS tkbMonGiaoVien (
    Hoc_ky integer NOT NULL,
    Nam_hoc varchar(20) NOT NULL,
    ID_mon integer NOT NULL REFERENCES tkbMonHoc ON DELETE CASCADE,
    So_luong integer NOT NULL DEFAULT 0,
    PRIMARY KEY (Hoc_ky, Nam_hoc, ID_mon)
);

-- Lecturers' registrations to swap or make up hours (ID_trang_thai 2) or to take leave (3) for a
-- plan row, and their approval: Duyet 0 not yet, 1 approved, 2 withdrawn.
CREATE TABLE IF NOT EXISTS tkbDoiBuGio (
    ID_doi_gio serial PRIMARY KEY,
    ID_kh_mon integer NOT NULL REFERENCES tkbKeHoachMon ON DELETE CASCADE,
    ID_cb integer NOT NULL REFERENCES tkbGiaoVien,
    Tu_ngay date NOT NULL,
    Tu_tiet integer NOT NULL,
    Den_ngay date,
    Den_tiet integer NOT NULL DEFAULT 0,
    Ly_do varchar(250) NOT NULL DEFAULT '',
    Ghi_chu varchar(250) NOT NULL DEFAULT '',
    ID_trang_thai integer NOT NULL DEFAULT 2,
    Duyet integer NOT NULL DEFAULT 0,
    Ly_do_huy_duyet varchar(250) NOT NULL DEFAULT '',
    Nguoi_duyet varchar(50) NOT NULL DEFAULT '',
    Ngay_duyet timestamp
);

-- Columns added since these tables were first made (a database made before gets them here).
ALTER TABLE tkbKeHoachNam ADD COLUMN IF NOT EXISTS Tu_ngay date;
ALTER TABLE tkbKeHoachNam ADD COLUMN IF NOT EXISTS Den_ngay date;
ALTER TABLE tkbBoMon ADD COLUMN IF NOT EXISTS ID_khoa integer NOT NULL DEFAULT 0;

-- Plan weeks of a year plan: week Tuan_thu of plan ID_kh, its dates (Monday to Sunday, the
-- first one may be shorter). Weeks up to 26 belong to term 1, later ones to term 2.
CREATE TABLE IF NOT EXISTS tkbKeHoachTuan (
    ID_kh_tuan serial PRIMARY KEY,
    ID_kh integer NOT NULL REFERENCES tkbKeHoachNam,
    Tuan_thu integer NOT NULL,
    Tu_ngay date NOT NULL,
    Den_ngay date NOT NULL
);

-- Curricula: each programme's subjects (Ky_thu the programme's term 1-12, ID_kien_thuc its
-- knowledge block, Khong_tinh_TBCHT left out of the grade average), the certificate types and
-- the subjects each certificate type takes from a programme; students' grade rows, which carry
-- the programme they were graded under.
CREATE TABLE IF NOT EXISTS svChuongTrinhDaoTaoKienThuc (
    ID_kien_thuc serial PRIMARY KEY,
    Ten_kien_thuc varchar(200) NOT NULL
);
CREATE TABLE IF NOT EXISTS svChuongTrinhDaoTaoChiTiet (
    ID_dt integer NOT NULL REFERENCES svChuongTrinhDaoTao ON DELETE CASCADE,
    ID_mon integer NOT NULL REFERENCES tkbMonHoc,
    STT_mon integer NOT NULL DEFAULT 0,
    So_hoc_trinh real NOT NULL DEFAULT 0,
    Tong_so_tiet integer NOT NULL DEFAULT 0,
    Ly_thuyet integer NOT NULL DEFAULT 0,
    Thuc_hanh integer NOT NULL DEFAULT 0,
    Bai_tap integer NOT NULL DEFAULT 0,
    Bai_tap_lon integer NOT NULL DEFAULT 0,
    Thuc_tap integer NOT NULL DEFAULT 0,
    So_top integer NOT NULL DEFAULT 0,
    ID_kien_thuc integer NOT NULL DEFAULT 0,
    Ky_thu integer NOT NULL DEFAULT 1,
    Khong_tinh_TBCHT boolean NOT NULL DEFAULT false,
    PRIMARY KEY (ID_dt, ID_mon)
);
CREATE TABLE IF NOT EXISTS svLoaiChungchi (
    ID_chung_chi serial PRIMARY KEY,
    Loai_chung_chi varchar(200) NOT NULL
);
CREATE TABLE IF NOT EXISTS svLoaiChungChiDanhSachMon (
    ID_chung_chi integer NOT NULL REFERENCES svLoaiChungchi,
    ID_dt integer NOT NULL,
    ID_mon integer NOT NULL,
    PRIMARY KEY (ID_chung_chi, ID_dt, ID_mon),
    FOREIGN KEY (ID_dt, ID_mon) REFERENCES svChuongTrinhDaoTaoChiTiet ON DELETE CASCADE
);
CREATE TABLE IF NOT EXISTS svSinhVien (
    ID_sv serial PRIMARY KEY,
    Ma_sv varchar(20) NOT NULL,
    Ho_ten varchar(100) NOT NULL,
    ID_lop integer NOT NULL REFERENCES svLop
);
CREATE TABLE IF NOT EXISTS svDiem (
    ID_diem serial PRIMARY KEY,
    ID_sv integer NOT NULL REFERENCES svSinhVien ON DELETE CASCADE,
    ID_mon integer NOT NULL REFERENCES tkbMonHoc,
    ID_dt integer,
    Diem real
);
INSERT INTO svChuongTrinhDaoTaoKienThuc (ID_kien_thuc, Ten_kien_thuc) VALUES
    (1, 'Kiến thức giáo dục đại cương'), (2, 'Kiến thức cơ sở ngành'), (3, 'Kiến thức chuyên ngành')
ON CONFLICT DO NOTHING;
INSERT INTO svLoaiChungchi (ID_chung_chi, Loai_chung_chi) VALUES
    (1, 'Chứng chỉ Giáo dục thể chất'), (2, 'Chứng chỉ Giáo dục quốc phòng'), (3, 'Chứng chỉ Ngoại ngữ'), (4, 'Chứng chỉ Tin học')
ON CONFLICT DO NOTHING;
SELECT setval(pg_get_serial_sequence('svChuongTrinhDaoTaoKienThuc', 'id_kien_thuc'), (SELECT max(ID_kien_thuc) FROM svChuongTrinhDaoTaoKienThuc));
SELECT setval(pg_get_serial_sequence('svLoaiChungchi', 'id_chung_chi'), (SELECT max(ID_chung_chi) FROM svLoaiChungchi));

-- The lecturer assignment plan of a term: the planned periods of each class's subject and the
-- lecturer (ID_cb 0 = none) who takes them.
CREATE TABLE IF NOT EXISTS tkbKeHoachPhanGiaoVien (
    ID_kh_giao_vien serial PRIMARY KEY,
    ID_kh integer NOT NULL REFERENCES tkbKeHoachNam,
    Hoc_ky integer NOT NULL,
    Nam_hoc varchar(20) NOT NULL,
    ID_lop integer NOT NULL REFERENCES svLop,
    ID_mon integer NOT NULL REFERENCES tkbMonHoc,
    So_tiet_ke_hoach integer NOT NULL DEFAULT 0,
    ID_cb integer NOT NULL DEFAULT 0,
    UNIQUE (ID_kh, Hoc_ky, ID_lop, ID_mon)
);

-- A lecturer's extra-curricular calendar: an event (Mo_ta) in plan week ID_kh_tuan on day Thu
-- (0 = Monday) from period pair Tiet (0-based), So_tiet periods long.
CREATE TABLE IF NOT EXISTS tkbLichNgoaiKhoa (
    ID_kh_tuan integer NOT NULL REFERENCES tkbKeHoachTuan ON DELETE CASCADE,
    ID_cb integer NOT NULL REFERENCES tkbGiaoVien ON DELETE CASCADE,
    Thu integer NOT NULL,
    Tiet integer NOT NULL,
    So_tiet integer NOT NULL DEFAULT 0,
    Mo_ta varchar(500) NOT NULL DEFAULT '',
    PRIMARY KEY (ID_kh_tuan, ID_cb, Thu, Tiet)
);

-- Term plan (frmKeHoachMonChiTietList). Buildings and rooms (Loai_phong 1 lecture room, 2 lab;
-- ID_tang the floor; room 0 = none); shifts (Ca -1 unset, 0/1/2 morning/afternoon/evening).
CREATE TABLE IF NOT EXISTS tkbToaNha (
    ID_nha serial PRIMARY KEY,
    Ten_nha varchar(100) NOT NULL
);
CREATE TABLE IF NOT EXISTS tkbPhongHoc (
    ID_phong serial PRIMARY KEY,
    So_phong varchar(50) NOT NULL,
    ID_nha integer NOT NULL DEFAULT 0,
    Suc_chua integer NOT NULL DEFAULT 0,
    Loai_phong integer NOT NULL DEFAULT 1,
    ID_tang integer NOT NULL DEFAULT 0,
    Thiet_bi varchar(250) NOT NULL DEFAULT ''
);
CREATE TABLE IF NOT EXISTS tkbCaHoc (
    Ca integer PRIMARY KEY,
    Ten_ca varchar(50) NOT NULL
);
INSERT INTO tkbCaHoc (Ca, Ten_ca) VALUES (-1, 'Chưa xác định'), (0, 'Sáng'), (1, 'Chiều'), (2, 'Tối') ON CONFLICT DO NOTHING;

-- Each class's symbol per week (Ky_hieu, see tkbKeHoachKyHieu: Hoc_van_hoa marks the weeks
-- classes are taught) and the whole-school days off.
CREATE TABLE IF NOT EXISTS tkbKeHoachLop (
    ID_kh integer NOT NULL REFERENCES tkbKeHoachNam ON DELETE CASCADE,
    ID_lop integer NOT NULL REFERENCES svLop ON DELETE CASCADE,
    Tuan_thu integer NOT NULL,
    Ky_hieu varchar(20) NOT NULL,
    PRIMARY KEY (ID_kh, ID_lop, Tuan_thu)
);
CREATE TABLE IF NOT EXISTS tkbSkKhacTruong (
    ID_sk serial PRIMARY KEY,
    ID_kh integer NOT NULL REFERENCES tkbKeHoachNam ON DELETE CASCADE,
    Ngay_nghi date NOT NULL,
    Tuan_thu integer NOT NULL DEFAULT 0,
    Noi_dung varchar(250) NOT NULL DEFAULT ''
);

-- The timetable (thời khóa biểu), as the timetable engine keeps it: one row per placed session of
-- a plan row in a plan week and class. Thu 0 = Monday; Tu_tiet the first period of the day
-- (1-based); Loai_tiet 0 theory, 1 practice; Top_thu the practice group. The teaching-hours
-- statistics total its So_tiet.
CREATE TABLE IF NOT EXISTS tkbThoiKhoaBieu (
    ID_tkb serial PRIMARY KEY,
    ID_kh_tuan integer NOT NULL REFERENCES tkbKeHoachTuan ON DELETE CASCADE,
    Tuan_thu integer NOT NULL,
    ID_kh_mon integer NOT NULL REFERENCES tkbKeHoachMon ON DELETE CASCADE,
    Buoi integer NOT NULL,
    ID_lop integer NOT NULL,
    ID_lop_gep integer NOT NULL DEFAULT 0,
    ID_mon integer NOT NULL,
    ID_cb integer NOT NULL DEFAULT 0,
    ID_phong integer NOT NULL DEFAULT 0,
    Thu integer NOT NULL,
    Tu_tiet integer NOT NULL,
    So_tiet integer NOT NULL,
    Loai_tiet integer NOT NULL DEFAULT 0,
    Top_thu integer NOT NULL DEFAULT 0
);
CREATE INDEX IF NOT EXISTS tkbThoiKhoaBieu_tuan ON tkbThoiKhoaBieu (ID_kh_tuan, ID_lop);

-- Merged classes (lớp ghép) and their classes; topic sessions and exam rooms of a plan row.
CREATE TABLE IF NOT EXISTS tkbLopGep (
    ID_lop_gep serial PRIMARY KEY,
    Hoc_ky integer NOT NULL,
    Nam_hoc varchar(20) NOT NULL,
    ID_mon integer NOT NULL,
    Ten_lop_gep varchar(250) NOT NULL,
    So_sv_lop_ghep integer NOT NULL DEFAULT 0
);
CREATE TABLE IF NOT EXISTS tkbLopGepChiTiet (
    ID_lop_gep integer NOT NULL REFERENCES tkbLopGep ON DELETE CASCADE,
    ID_lop integer NOT NULL,
    PRIMARY KEY (ID_lop_gep, ID_lop)
);
CREATE TABLE IF NOT EXISTS tkbKeHoachMonChuyenDe (
    ID_chuyen_de serial PRIMARY KEY,
    ID_kh_mon integer NOT NULL REFERENCES tkbKeHoachMon ON DELETE CASCADE,
    Ten_chuyen_de varchar(250) NOT NULL,
    So_tiet real NOT NULL DEFAULT 0,
    ID_cb integer NOT NULL DEFAULT 0,
    Ca_hoc integer NOT NULL DEFAULT 0,
    Tu_ngay date,
    Den_ngay date,
    Ghi_chu_chuyen_de varchar(250) NOT NULL DEFAULT '',
    Thu_hoc varchar(20) NOT NULL DEFAULT ''
);
CREATE TABLE IF NOT EXISTS tkbKeHoachMonThiPhong (
    ID_kh_mon integer NOT NULL REFERENCES tkbKeHoachMon ON DELETE CASCADE,
    ID_phong integer NOT NULL,
    Ghi_chu varchar(250) NOT NULL DEFAULT '',
    PRIMARY KEY (ID_kh_mon, ID_phong)
);

-- Periods a lecturer teaches in a normal week (the term grid marks cells above twice this).
INSERT INTO htThamSoHeThong (ID_tham_so, Gia_tri) VALUES ('Tongso_tiet_tuan', '20') ON CONFLICT DO NOTHING;
