' Checks authorization by rebuilding a seal image and matching it pixel by pixel with a stored
' one. yn_hf draws one character of the given name for each space-separated part of Getpyzm's
' result onto seal.bin. Each character is placed and coloured by that part's Getpyz score. The
' result is rendered through a PictureBox and compared with permission.bin. A missing
' permission.bin or any differing pixel gives False.
Imports System.Data.OleDb
Imports System
Imports System.IO
Imports System.Windows.Forms
Partial Module Module1
    Public Function yn_hf(ByVal str_xxmc As String) As Boolean
        '输入：str_xxmc字符串：需要绘制到印章图片上并与授权图片比对的字符串，返回值：true表示ok，false表示失败
        Dim b_blue As Bitmap
        Dim yn As Boolean
        Dim str_wz As String
        Dim original As Bitmap
        Dim x As Integer
        Dim y As Integer
        Dim str_str As String
        Dim pix1 As Color
        Dim pix2 As Color
        ' Without permission.bin the check fails before seal.bin is opened.
        If File.Exists(Application.StartupPath & "\permission.bin") Then
            b_blue = Image.FromFile(Path.Combine(Application.StartupPath, "permission.bin"))
        Else
            yn = False
            Return yn
        End If


        Dim img1 As Image = Image.FromFile(Path.Combine(Application.StartupPath, "seal.bin"))
        Dim pc As New PictureBox
        pc.Width = img1.Width
        pc.Height = img1.Height

        Dim g_img1 As Graphics = Graphics.FromImage(img1)
        str_wz = Getpyzm(str_xxmc)
        Dim str_vet() As String
        str_vet = str_wz.Split(" ")
        Dim gr_brush(15) As SolidBrush
        gr_brush(0) = New SolidBrush(Color.Red)
        gr_brush(1) = New SolidBrush(Color.Black)
        gr_brush(2) = New SolidBrush(Color.Green)
        gr_brush(3) = New SolidBrush(Color.Blue)

        gr_brush(4) = New SolidBrush(Color.Yellow)
        gr_brush(5) = New SolidBrush(Color.Orange)
        gr_brush(6) = New SolidBrush(Color.Gray)
        gr_brush(7) = New SolidBrush(Color.LightBlue)

        gr_brush(8) = New SolidBrush(Color.AliceBlue)
        gr_brush(9) = New SolidBrush(Color.BlueViolet)
        gr_brush(10) = New SolidBrush(Color.DarkOrange)
        gr_brush(11) = New SolidBrush(Color.BlueViolet)

        gr_brush(12) = New SolidBrush(Color.DarkGreen)
        gr_brush(13) = New SolidBrush(Color.Coral)
        gr_brush(14) = New SolidBrush(Color.DarkRed)
        gr_brush(15) = New SolidBrush(Color.HotPink)
        Dim a As Integer = 0
        Dim b As Integer = 0
        For i = 0 To str_vet.Length - 1
            ' Position and brush come from the same score: for a part scoring 107, a is 17*10=170,
            ' b is 11*10=110, and brush 11 is used.
            a = (Getpyz(str_vet(i)) Mod 18) * 10
            b = (Getpyz(str_vet(i)) Mod 16) * 10

            ' Part i draws character i of str_xxmc; past its end, Mid gives an empty string.
            str_str = Mid(str_xxmc, i + 1, 1)
            g_img1.DrawString(str_str, New Font("黑体", 14), gr_brush(Getpyz(str_vet(i)) Mod 16), a, b)

        Next

        pc.Image = img1

        original = New Bitmap(pc.Width, pc.Height)
#Disable Warning BC42016 ' 从类型“Bitmap”到类型“Image”的转换可以扩大。使用 CType 运算符。
        pc.DrawToBitmap(original, New Rectangle(0, 0, pc.Width, pc.Height))
#Enable Warning BC42016 ' 从类型“Bitmap”到类型“Image”的转换可以扩大。使用 CType 运算符。

        ''''''''''判断两个图片的像素是否相同
        yn = True
        ' Starting at 1 leaves row 0 and column 0 unchecked. The rendered bitmap must be at least
        ' as large as permission.bin, or GetPixel throws.
        For x = 1 To b_blue.Width - 1
            For y = 1 To b_blue.Height - 1

                pix1 = original.GetPixel(x, y)
                pix2 = b_blue.GetPixel(x, y)

                ' Colours are compared through ToString, so alpha must match as well as RGB.
                If pix1.ToString <> pix2.ToString Then
                    yn = False
                    Return yn
                End If

            Next
        Next

        Return yn

    End Function
End Module
