' The program's images: blank placeholders, one per name the forms use (My Project\Resources.resx).
Namespace My.Resources
    Friend Module Resources
        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("UniSchedule.Resources", GetType(Resources).Assembly)
                Return resourceMan
            End Get
        End Property

        Private Function Image(ByVal name As String) As Global.System.Drawing.Bitmap
            Return CType(ResourceManager.GetObject(name), Global.System.Drawing.Bitmap)
        End Function

        Friend ReadOnly Property Add() As Global.System.Drawing.Bitmap
            Get
                Return Image("Add")
            End Get
        End Property
        Friend ReadOnly Property Cancel() As Global.System.Drawing.Bitmap
            Get
                Return Image("Cancel")
            End Get
        End Property
        Friend ReadOnly Property CauHinh() As Global.System.Drawing.Bitmap
            Get
                Return Image("CauHinh")
            End Get
        End Property
        Friend ReadOnly Property ChuongTrinhDaoTao() As Global.System.Drawing.Bitmap
            Get
                Return Image("ChuongTrinhDaoTao")
            End Get
        End Property
        Friend ReadOnly Property ChuyenLop() As Global.System.Drawing.Bitmap
            Get
                Return Image("ChuyenLop")
            End Get
        End Property
        Friend ReadOnly Property Close() As Global.System.Drawing.Bitmap
            Get
                Return Image("Close")
            End Get
        End Property
        Friend ReadOnly Property DanhMuc() As Global.System.Drawing.Bitmap
            Get
                Return Image("DanhMuc")
            End Get
        End Property
        Friend ReadOnly Property Delete() As Global.System.Drawing.Bitmap
            Get
                Return Image("Delete")
            End Get
        End Property
        Friend ReadOnly Property Edit() As Global.System.Drawing.Bitmap
            Get
                Return Image("Edit")
            End Get
        End Property
        Friend ReadOnly Property Excel() As Global.System.Drawing.Bitmap
            Get
                Return Image("Excel")
            End Get
        End Property
        Friend ReadOnly Property Folder() As Global.System.Drawing.Bitmap
            Get
                Return Image("Folder")
            End Get
        End Property
        Friend ReadOnly Property Home() As Global.System.Drawing.Bitmap
            Get
                Return Image("Home")
            End Get
        End Property
        Friend ReadOnly Property Import() As Global.System.Drawing.Bitmap
            Get
                Return Image("Import")
            End Get
        End Property
        Friend ReadOnly Property Locked() As Global.System.Drawing.Bitmap
            Get
                Return Image("Locked")
            End Get
        End Property
        Friend ReadOnly Property NhapTruong() As Global.System.Drawing.Bitmap
            Get
                Return Image("NhapTruong")
            End Get
        End Property
        Friend ReadOnly Property Print() As Global.System.Drawing.Bitmap
            Get
                Return Image("Print")
            End Get
        End Property
        Friend ReadOnly Property RaTruong() As Global.System.Drawing.Bitmap
            Get
                Return Image("RaTruong")
            End Get
        End Property
        Friend ReadOnly Property Save() As Global.System.Drawing.Bitmap
            Get
                Return Image("Save")
            End Get
        End Property
        Friend ReadOnly Property HosoSV() As Global.System.Drawing.Bitmap
            Get
                Return Image("HosoSV")
            End Get
        End Property
        Friend ReadOnly Property ThongKe() As Global.System.Drawing.Bitmap
            Get
                Return Image("ThongKe")
            End Get
        End Property
        Friend ReadOnly Property Search() As Global.System.Drawing.Bitmap
            Get
                Return Image("Search")
            End Get
        End Property
        Friend ReadOnly Property View() As Global.System.Drawing.Bitmap
            Get
                Return Image("View")
            End Get
        End Property
        Friend ReadOnly Property copy() As Global.System.Drawing.Bitmap
            Get
                Return Image("copy")
            End Get
        End Property
        Friend ReadOnly Property graph() As Global.System.Drawing.Bitmap
            Get
                Return Image("graph")
            End Get
        End Property
        Friend ReadOnly Property key_yellow() As Global.System.Drawing.Bitmap
            Get
                Return Image("key_yellow")
            End Get
        End Property
        Friend ReadOnly Property search_pointer() As Global.System.Drawing.Bitmap
            Get
                Return Image("search_pointer")
            End Get
        End Property
        Friend ReadOnly Property setting() As Global.System.Drawing.Bitmap
            Get
                Return Image("setting")
            End Get
        End Property
    End Module
End Namespace
