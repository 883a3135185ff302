' Holds part of the frmMakeGPS form: four private record structures (Triangle, Edge, Point,
' Azimuth), a combo-box handler that fills two text boxes from a fixed table, and the menu handler
' that closes the form. The records carry no methods. Because they are Structures they are copied
' on assignment, so editing one after copying it into a local variable changes only that copy. The
' two handlers share no state with the records and act only on the form's own controls.
Imports System.Math
Imports Microsoft.VisualBasic
Imports CalviMex.Points
Imports CalviMex.PointSet

Partial Class frmMakeGPS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Value record of three String labels, three Double components and two Double totals. It has
    ''' no constructor, so a new instance starts with Nothing strings and zero numbers until each
    ''' field is assigned.
    ''' </summary>
    Private Structure Triangle
        Public D1 As String
        Public D2 As String
        Public D3 As String
        Public dX As Double
        Public dY As Double
        Public dZ As Double
        Public fS As Double
        Public SumS3D As Double
    End Structure
    ''' <summary>
    ''' Value record pairing the two endpoint labels with three groups of three Double components
    ''' and six further Double figures. Every numeric field reads as 0 until something writes it, so
    ''' a zero here cannot be told apart from an unset value.
    ''' </summary>
    Private Structure Edge
        Public dd As String 'tram diem dau
        Public dc As String 'tram diem cuoi
        Public DX As Double
        Public DY As Double
        Public DZ As Double
        Public DXbs As Double
        Public DYbs As Double
        Public DZbs As Double
        Public mDX As Double
        Public mDY As Double
        Public mDZ As Double
        Public S As Double
        Public mS As Double
        Public ma As Double
        Public mh As Double
        Public RMS As Double
        Public RATIO As Double
    End Structure
    ''' <summary>
    ''' Value record keyed by the Ten string. Two of its other fields are Strings rather than
    ''' Doubles, so any arithmetic on them needs an explicit conversion first. All remaining fields
    ''' are Double and default to 0.
    ''' </summary>
    Private Structure Point
        Public Ten As String
        Public X3D As Double
        Public Y3D As Double
        Public Z3D As Double
        Public X2D As Double
        Public Y2D As Double
        Public H2D As Double
        Public B As String
        Public L As String
        Public h As Double
        Public mx2D As Double
        Public my2D As Double
        Public mh As Double
        Public mp2D As Double


    End Structure
    ''' <summary>
    ''' Value record with two Short fields and one Double. Using Short limits each of the first two
    ''' fields to the range -32768 through 32767.
    ''' </summary>
    Private Structure Azimuth
        Public id As Short
        Public ic As Short
        Public rad As Double
       
    End Structure


    ''' <summary>
    ''' Looks the selected text up in a fixed list of names and writes a whole-number text into
    ''' txtDo and a two-digit text into txtPhut. For example, choosing "Hà Nội" writes "105" and
    ''' "00". There is no Case Else, so text that matches no entry, including an empty selection,
    ''' leaves both boxes holding whatever they held before.
    ''' </summary>
    Private Sub cboKTtruc_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboKTtruc.SelectedIndexChanged
        ' Across the listed names, every txtPhut value written is 00, 15, 30 or 45, and every
        ' txtDo value lies between 103 and 108. Code that parses these boxes can rely on those
        ' ranges only when a listed name was chosen, because the boxes can also be typed into or
        ' left unchanged.
        Select Case cboKTtruc.Text
            Case "An Giang"
                txtDo.Text = "104"
                txtPhut.Text = "45"
            Case "Bắc Giang"
                txtDo.Text = "107"
                txtPhut.Text = "00"
            Case "Bắc Kạn"
                txtDo.Text = "106"
                txtPhut.Text = "30"
            Case "Bạc Liêu"
                txtDo.Text = "105"
                txtPhut.Text = "00"
            Case "Bắc Ninh"
                txtDo.Text = "105"
                txtPhut.Text = "30"
            Case "Bến Tre"
                txtDo.Text = "105"
                txtPhut.Text = "45"
            Case "Bình Định"
                txtDo.Text = "108"
                txtPhut.Text = "15"
            Case "Bình Dương"
                txtDo.Text = "105"
                txtPhut.Text = "45"
            Case "Bình Phước"
                txtDo.Text = "106"
                txtPhut.Text = "15"
            Case "Bình Thuận"
                txtDo.Text = "108"
                txtPhut.Text = "30"
            Case "BR_Vũng Tầu"
                txtDo.Text = "107"
                txtPhut.Text = "45"
            Case "Cà Mau"
                txtDo.Text = "104"
                txtPhut.Text = "30"
            Case "Cần Thơ"
                txtDo.Text = "105"
                txtPhut.Text = "00"
            Case "Cao Bằng"
                txtDo.Text = "105"
                txtPhut.Text = "45"
            Case "Đà Nẵng"
                txtDo.Text = "107"
                txtPhut.Text = "45"
            Case "Đắc Lắc"
                txtDo.Text = "108"
                txtPhut.Text = "30"
            Case "Điện Biên"
                txtDo.Text = "103"
                txtPhut.Text = "00"
            Case "Đồng Nai"
                txtDo.Text = "107"
                txtPhut.Text = "45"
            Case "Đồng Tháp"
                txtDo.Text = "105"
                txtPhut.Text = "00"
            Case "Gia Lai"
                txtDo.Text = "108"
                txtPhut.Text = "30"
            Case "Hà Giang"
                txtDo.Text = "105"
                txtPhut.Text = "30"
            Case "Hà Nam"
                txtDo.Text = "105"
                txtPhut.Text = "00"
            Case "Hà Nội"
                txtDo.Text = "105"
                txtPhut.Text = "00"
            Case "Hà Tĩnh"
                txtDo.Text = "105"
                txtPhut.Text = "30"
            Case "Hải Dương"
                txtDo.Text = "105"
                txtPhut.Text = "30"
            Case "Hải Phòng"
                txtDo.Text = "105"
                txtPhut.Text = "45"
            Case "Hoà Bình"
                txtDo.Text = "106"
                txtPhut.Text = "00"
            Case "Hưng Yên"
                txtDo.Text = "105"
                txtPhut.Text = "30"
            Case "Khánh Hoà"
                txtDo.Text = "108"
                txtPhut.Text = "15"
            Case "Kiên Giang"
                txtDo.Text = "104"
                txtPhut.Text = "30"
            Case "Kon Tum"
                txtDo.Text = "107"
                txtPhut.Text = "30"
            Case "Lai Châu"
                txtDo.Text = "103"
                txtPhut.Text = "00"
            Case "Lâm Đồng"
                txtDo.Text = "107"
                txtPhut.Text = "45"
            Case "Lạng Sơn"
                txtDo.Text = "107"
                txtPhut.Text = "15"
            Case "Lào Cai"
                txtDo.Text = "104"
                txtPhut.Text = "45"
            Case "Long An"
                txtDo.Text = "105"
                txtPhut.Text = "45"
            Case "Nam Định"
                txtDo.Text = "105"
                txtPhut.Text = "30"
            Case "Nghệ An"
                txtDo.Text = "104"
                txtPhut.Text = "45"
            Case "Ninh Bình"
                txtDo.Text = "105"
                txtPhut.Text = "00"
            Case "Ninh Thuận"
                txtDo.Text = "108"
                txtPhut.Text = "15"
            Case "Phú Thọ"
                txtDo.Text = "104"
                txtPhut.Text = "45"
            Case "Phú Yên"
                txtDo.Text = "108"
                txtPhut.Text = "30"
            Case "Quảng Bình"
                txtDo.Text = "106"
                txtPhut.Text = "00"
            Case "Quảng Nam"
                txtDo.Text = "107"
                txtPhut.Text = "45"
            Case "Quảng Ngãi"
                txtDo.Text = "108"
                txtPhut.Text = "00"
            Case "Quảng Ninh"
                txtDo.Text = "107"
                txtPhut.Text = "45"
            Case "Quảng Trị"
                txtDo.Text = "106"
                txtPhut.Text = "15"
            Case "Sóc Trăng"
                txtDo.Text = "105"
                txtPhut.Text = "30"
            Case "Sơn La"
                txtDo.Text = "104"
                txtPhut.Text = "00"
            Case "Tây Ninh"
                txtDo.Text = "105"
                txtPhut.Text = "30"
            Case "Thái Bình"
                txtDo.Text = "105"
                txtPhut.Text = "30"
            Case "Thái Nguyên"
                txtDo.Text = "106"
                txtPhut.Text = "30"
            Case "Thanh Hoá"
                txtDo.Text = "105"
                txtPhut.Text = "00"
            Case "Tiền Giang"
                txtDo.Text = "105"
                txtPhut.Text = "45"
            ' The doubled quote is Visual Basic's escape for a quote character. This case
            ' therefore matches only the text TP.HCM followed by an opening parenthesis, a single
            ' quote mark and a closing parenthesis.
            Case "TP.HCM("")"
                txtDo.Text = "105"
                txtPhut.Text = "45"
            Case "Trà Vinh"
                txtDo.Text = "105"
                txtPhut.Text = "30"
            Case "TT-Huế"
                txtDo.Text = "107"
                txtPhut.Text = "00"
            Case "Tuyên Quang"
                txtDo.Text = "106"
                txtPhut.Text = "00"
            Case "Vĩnh Long"
                txtDo.Text = "105"
                txtPhut.Text = "30"
            Case "Vĩnh Phúc"
                txtDo.Text = "105"
                txtPhut.Text = "00"
            Case "Yên Bái"
                txtDo.Text = "104"
                txtPhut.Text = "45"
        End Select
    End Sub
   
    ''' <summary>
    ''' Close raises the form's closing events, so any FormClosing handler can still cancel the
    ''' exit.
    ''' </summary>
    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        Me.Close()
    End Sub
  
End Class
