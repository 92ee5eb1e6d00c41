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
