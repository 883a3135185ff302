' Holds the display settings for survey points as one shared object that a property grid can edit,
' grouped into four text blocks of height, distance, on/off flag and color, plus a display block.
' Each value lives in a private field with its default set at declaration. Each public property
' writes its field and then raises the shared ValueUpdated event so listeners can react.
' GetInstance lazily creates the only instance, because the constructor is private. UpdateAll
' overwrites every field at once and raises ValueUpdated a single time.
Namespace Palette
Public Class PropertiesSurveyPoint

    ''' <summary>
    ''' Declared Shared, so the whole class has one invocation list. Handlers attach with AddHandler
    ''' PropertiesSurveyPoint.ValueUpdated, receive the instance as sender, and stay attached until
    ''' RemoveHandler. EventArgs carries no data, so a handler must read the properties itself to
    ''' learn what changed.
    ''' </summary>
    Public Shared Event ValueUpdated As EventHandler
    ''' <summary>
    ''' First text block, category "Tên điểm": height defaults to 1, distance to 0.2, and the block
    ''' starts switched off. Color fields have no initializer, so they hold the default value of
    ''' Color until a setter or UpdateAll assigns them.
    ''' </summary>
    Private _height1 As Double = 1
    Private _distance1 As Double = 0.2
    Private _onoff1 As Boolean = False
    Private _color1 As Color

    ''' <summary>
    ''' Second block, category "Mã điểm", uses the same defaults as the first: height 1, distance
    ''' 0.2, off.
    ''' </summary>
    Private _height2 As Double = 1
    Private _distance2 As Double = 0.2
    Private _onoff2 As Boolean = False
    Private _color2 As Color

    ''' <summary>
    ''' Third block, category "Cao độ nguyên", starts larger than the first two: height 2, distance
    ''' 0.5, off.
    ''' </summary>
    Private _height3 As Double = 2
    Private _distance3 As Double = 0.5
    Private _onoff3 As Boolean = False
    Private _color3 As Color

    ''' <summary>
    ''' Fourth block, category "Cao độ lẻ", shares the third block's defaults of 2, 0.5 and off.
    ''' </summary>
    Private _height4 As Double = 2
    Private _distance4 As Double = 0.5
    Private _onoff4 As Boolean = False
    Private _color4 As Color

    ''' <summary>
    ''' Display block: style and display mode are plain integers starting at 1, size starts at 0.2,
    ''' angle at 0 and scale at 1, and the angle is not fixed by default. No setter checks a range,
    ''' so any Integer or Double is stored as given.
    ''' </summary>
    Private _style1 As Integer = 1
    Private _color5 As Color
    Private _size1 As Double = 0.2
    Private _angle1 As Double = 0
    Private _display1 As Integer = 1
    Private _scale1 As Double = 1
    Private _fixangle1 As Boolean = False

    ''' <summary>
    ''' Typed as Object, so callers of GetInstance must cast before reading a property, for example
    ''' DirectCast(PropertiesSurveyPoint.GetInstance(), PropertiesSurveyPoint).Height1.
    ''' </summary>
    Private Shared _instance As Object

    ''' <summary>
    ''' Cao chữ
    ''' </summary>
    ''' <returns></returns>
    <System.ComponentModel.ReadOnly(False)>
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.DisplayName("Cao chữ")>
    <System.ComponentModel.Description("Cao chữ")>
    <System.ComponentModel.Category("Tên điểm")>
    Public Property Height1 As Double
        Get
            Return _height1
        End Get
        Set(value As Double)
            ' The field is stored before the event is raised, so a handler reading Height1 already
            ' sees the new value. The event fires even when the new value equals the old one, and
            ' every setter below keeps this same store-then-raise order.
            _height1 = value
            RaiseEvent ValueUpdated(Me, New EventArgs())
        End Set
    End Property

    ''' <summary>
    ''' Khoảng cách
    ''' </summary>
    ''' <returns></returns>
    <System.ComponentModel.ReadOnly(False)>
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.DisplayName("Khoảng cách")>
    <System.ComponentModel.Description("Khoảng cách")>
    <System.ComponentModel.Category("Tên điểm")>
    Public Property Distance1 As Double
        Get
            Return _distance1
        End Get
        Set(value As Double)
            _distance1 = value
            RaiseEvent ValueUpdated(Me, New EventArgs())
        End Set
    End Property

    ''' <summary>
    ''' Màu chữ
    ''' </summary>
    ''' <returns></returns>
    <System.ComponentModel.ReadOnly(False)>
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.DisplayName("Màu chữ")>
    <System.ComponentModel.Description("Màu chữ")>
    <System.ComponentModel.Category("Tên điểm")>
    Public Property Color1 As Color
        Get
            Return _color1
        End Get
        Set(value As Color)
            _color1 = value
            RaiseEvent ValueUpdated(Me, New EventArgs())
        End Set
    End Property


    ''' <summary>
    ''' Bật tắt
    ''' </summary>
    ''' <returns></returns>
    <System.ComponentModel.ReadOnly(False)>
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.DisplayName("Bật tắt")>
    <System.ComponentModel.Description("Bật tắt")>
    <System.ComponentModel.Category("Tên điểm")>
    Public Property OnOff1 As Boolean
        Get
            Return _onoff1
        End Get
        Set(value As Boolean)
            ' The class only stores this flag and raises the event; nothing here hides or skips
            ' anything when it is False.
            _onoff1 = value
            RaiseEvent ValueUpdated(Me, New EventArgs())
        End Set
    End Property

    ''' <summary>
    ''' Cao chữ
    ''' </summary>
    ''' <returns></returns>
    <System.ComponentModel.ReadOnly(False)>
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.DisplayName("Cao chữ")>
    <System.ComponentModel.Description("Cao chữ")>
    <System.ComponentModel.Category("Mã điểm")>
    Public Property Height2 As Double
        Get
            ' Four properties share the DisplayName "Cao chữ", and only their Category attribute
            ' separates them in the grid. Editing a Category string therefore moves the property
            ' into another group on screen, while its name in code stays the same.
            Return _height2
        End Get
        Set(value As Double)
            _height2 = value
            RaiseEvent ValueUpdated(Me, New EventArgs())
        End Set
    End Property

    ''' <summary>
    ''' Khoảng cách
    ''' </summary>
    ''' <returns></returns>
    <System.ComponentModel.ReadOnly(False)>
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.DisplayName("Khoảng cách")>
    <System.ComponentModel.Description("Khoảng cách")>
    <System.ComponentModel.Category("Mã điểm")>
    Public Property Distance2 As Double
        Get
            Return _distance2
        End Get
        Set(value As Double)
            _distance2 = value
            RaiseEvent ValueUpdated(Me, New EventArgs())
        End Set
    End Property

    ''' <summary>
    ''' Màu chữ
    ''' </summary>
    ''' <returns></returns>
    <System.ComponentModel.ReadOnly(False)>
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.DisplayName("Màu chữ")>
    <System.ComponentModel.Description("Màu chữ")>
    <System.ComponentModel.Category("Mã điểm")>
    Public Property Color2 As Color
        Get
            Return _color2
        End Get
        Set(value As Color)
            _color2 = value
            RaiseEvent ValueUpdated(Me, New EventArgs())
        End Set
    End Property


    ''' <summary>
    ''' Bật tắt
    ''' </summary>
    ''' <returns></returns>
    <System.ComponentModel.ReadOnly(False)>
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.DisplayName("Bật tắt")>
    <System.ComponentModel.Description("Bật tắt")>
    <System.ComponentModel.Category("Mã điểm")>
    Public Property OnOff2 As Boolean
        Get
            Return _onoff2
        End Get
        Set(value As Boolean)
            _onoff2 = value
            RaiseEvent ValueUpdated(Me, New EventArgs())
        End Set
    End Property

    ''' <summary>
    ''' Cao chữ
    ''' </summary>
    ''' <returns></returns>
    <System.ComponentModel.ReadOnly(False)>
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.DisplayName("Cao chữ")>
    <System.ComponentModel.Description("Cao chữ")>
    <System.ComponentModel.Category("Cao độ nguyên")>
    Public Property Height3 As Double
        Get
            Return _height3
        End Get
        Set(value As Double)
            _height3 = value
            RaiseEvent ValueUpdated(Me, New EventArgs())
        End Set
    End Property

    ''' <summary>
    ''' Khoảng cách
    ''' </summary>
    ''' <returns></returns>
    <System.ComponentModel.ReadOnly(False)>
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.DisplayName("Khoảng cách")>
    <System.ComponentModel.Description("Khoảng cách")>
    <System.ComponentModel.Category("Cao độ nguyên")>
    Public Property Distance3 As Double
        Get
            Return _distance3
        End Get
        Set(value As Double)
            _distance3 = value
            RaiseEvent ValueUpdated(Me, New EventArgs())
        End Set
    End Property

    ''' <summary>
    ''' Màu chữ
    ''' </summary>
    ''' <returns></returns>
    <System.ComponentModel.ReadOnly(False)>
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.DisplayName("Màu chữ")>
    <System.ComponentModel.Description("Màu chữ")>
    <System.ComponentModel.Category("Cao độ nguyên")>
    Public Property Color3 As Color
        Get
            Return _color3
        End Get
        Set(value As Color)
            _color3 = value
            RaiseEvent ValueUpdated(Me, New EventArgs())
        End Set
    End Property


    ''' <summary>
    ''' Bật tắt
    ''' </summary>
    ''' <returns></returns>
    <System.ComponentModel.ReadOnly(False)>
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.DisplayName("Bật tắt")>
    <System.ComponentModel.Description("Bật tắt")>
    <System.ComponentModel.Category("Cao độ nguyên")>
    Public Property OnOff3 As Boolean
        Get
            Return _onoff3
        End Get
        Set(value As Boolean)
            _onoff3 = value
            RaiseEvent ValueUpdated(Me, New EventArgs())
        End Set
    End Property

    ''' <summary>
    ''' Cao chữ
    ''' </summary>
    ''' <returns></returns>
    <System.ComponentModel.ReadOnly(False)>
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.DisplayName("Cao chữ")>
    <System.ComponentModel.Description("Cao chữ")>
    <System.ComponentModel.Category("Cao độ lẻ")>
    Public Property Height4 As Double
        Get
            Return _height4
        End Get
        Set(value As Double)
            _height4 = value
            RaiseEvent ValueUpdated(Me, New EventArgs())
        End Set
    End Property

    ''' <summary>
    ''' Khoảng cách
    ''' </summary>
    ''' <returns></returns>
    <System.ComponentModel.ReadOnly(False)>
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.DisplayName("Khoảng cách")>
    <System.ComponentModel.Description("Khoảng cách")>
    <System.ComponentModel.Category("Cao độ lẻ")>
    Public Property Distance4 As Double
        Get
            Return _distance4
        End Get
        Set(value As Double)
            _distance4 = value
            RaiseEvent ValueUpdated(Me, New EventArgs())
        End Set
    End Property

    ''' <summary>
    ''' Màu chữ
    ''' </summary>
    ''' <returns></returns>
    <System.ComponentModel.ReadOnly(False)>
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.DisplayName("Màu chữ")>
    <System.ComponentModel.Description("Màu chữ")>
    <System.ComponentModel.Category("Cao độ lẻ")>
    Public Property Color4 As Color
        Get
            Return _color4
        End Get
        Set(value As Color)
            _color4 = value
            RaiseEvent ValueUpdated(Me, New EventArgs())
        End Set
    End Property


    ''' <summary>
    ''' Bật tắt
    ''' </summary>
    ''' <returns></returns>
    <System.ComponentModel.ReadOnly(False)>
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.DisplayName("Bật tắt")>
    <System.ComponentModel.Description("Bật tắt")>
    <System.ComponentModel.Category("Cao độ lẻ")>
    Public Property OnOff4 As Boolean
        Get
            Return _onoff4
        End Get
        Set(value As Boolean)
            _onoff4 = value
            RaiseEvent ValueUpdated(Me, New EventArgs())
        End Set
    End Property

    ''' <summary>
    ''' Kiểu chữ
    ''' </summary>
    ''' <returns></returns>
    <System.ComponentModel.ReadOnly(False)>
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.DisplayName("Kiểu chữ")>
    <System.ComponentModel.Description("Kiểu chữ")>
    <System.ComponentModel.Category("Hiển thị")>
    Public Property Style1 As Integer
        Get
            Return _style1
        End Get
        Set(value As Integer)
            ' Any Integer is accepted; 1 is the only value this class assigns by itself.
            _style1 = value
            RaiseEvent ValueUpdated(Me, New EventArgs())
        End Set
    End Property

    ''' <summary>
    ''' Màu chữ
    ''' </summary>
    ''' <returns></returns>
    <System.ComponentModel.ReadOnly(False)>
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.DisplayName("Màu chữ")>
    <System.ComponentModel.Description("Màu chữ")>
    <System.ComponentModel.Category("Hiển thị")>
    Public Property Color5 As Color
        Get
            Return _color5
        End Get
        Set(value As Color)
            _color5 = value
            RaiseEvent ValueUpdated(Me, New EventArgs())
        End Set
    End Property

    ''' <summary>
    ''' Kích thước
    ''' </summary>
    ''' <returns></returns>
    <System.ComponentModel.ReadOnly(False)>
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.DisplayName("Kích thước điểm đo")>
    <System.ComponentModel.Description("Kích thước điểm đo")>
    <System.ComponentModel.Category("Hiển thị")>
    Public Property Size1 As Double
        Get
            ' _Size1 is the field _size1 declared above, because Visual Basic identifiers are
            ' case-insensitive.
            Return _Size1
        End Get
        Set(value As Double)
            _Size1 = value
            RaiseEvent ValueUpdated(Me, New EventArgs())
        End Set
    End Property

    ''' <summary>
    ''' Góc nghiêng
    ''' </summary>
    ''' <returns></returns>
    <System.ComponentModel.ReadOnly(False)>
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.DisplayName("Góc nghiêng")>
    <System.ComponentModel.Description("Góc nghiêng")>
    <System.ComponentModel.Category("Hiển thị")>
    Public Property Angle1 As Double
        Get
            Return _angle1
        End Get
        Set(value As Double)
            ' Stored without normalisation, so setting 370 keeps 370 rather than wrapping to 10.
            _angle1 = value
            RaiseEvent ValueUpdated(Me, New EventArgs())
        End Set
    End Property

    ''' <summary>
    ''' Hiển thị
    ''' </summary>
    ''' <returns></returns>
    <System.ComponentModel.ReadOnly(False)>
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.DisplayName("Hiển thị")>
    <System.ComponentModel.Description("Hiển thị")>
    <System.ComponentModel.Category("Hiển thị")>
    Public Property Display1 As Integer
        Get
            Return _display1
        End Get
        Set(value As Integer)
            _display1 = value
            RaiseEvent ValueUpdated(Me, New EventArgs())
        End Set
    End Property

    ''' <summary>
    ''' Tỉ lệ
    ''' </summary>
    ''' <returns></returns>
    <System.ComponentModel.ReadOnly(False)>
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.DisplayName("Tỉ lệ")>
    <System.ComponentModel.Description("Tỉ lệ")>
    <System.ComponentModel.Category("Hiển thị")>
    Public Property Scale1 As Double
        Get
            Return _scale1
        End Get
        Set(value As Double)
            ' Zero and negative scales are stored unchanged like any other value.
            _scale1 = value
            RaiseEvent ValueUpdated(Me, New EventArgs())
        End Set
    End Property

    ''' <summary>
    ''' Cố định góc quay
    ''' </summary>
    ''' <returns></returns>
    <System.ComponentModel.ReadOnly(False)>
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.DisplayName("Cố định góc quay")>
    <System.ComponentModel.Description("Cố định góc quay")>
    <System.ComponentModel.Category("Hiển thị")>
    Public Property Fixangle1 As Boolean
        Get
            Return _fixangle1
        End Get
        Set(value As Boolean)
            ' Independent of Angle1 in this class: setting either one never changes the other.
            _fixangle1 = value
            RaiseEvent ValueUpdated(Me, New EventArgs())
        End Set
    End Property


    ''' <summary>
    ''' The first call builds the object through the private constructor, and every later call
    ''' returns that same object. All property grids and event listeners therefore work on one
    ''' shared set of settings for the life of the process.
    ''' </summary>
    Public Shared Function GetInstance() As Object
        ' Creation happens only here, on demand, so the field initializer defaults apply to the
        ' single object made on the first call.
        If _instance Is Nothing Then
            _instance = New PropertiesSurveyPoint()
        End If
        Return _instance
    End Function

    ''' <summary>
    ''' Parameters follow the field order: four groups of height, distance, on/off and color, then
    ''' style, color5, size, angle, display, scale and fixangle. Positional arguments of the same
    ''' type are not checked against each other. For example, swapping pheight2 and pdistance2
    ''' silently stores 0.2 as the height and 1 as the distance.
    ''' </summary>
    Public Sub UpdateAll(pheight1 As Object,
                       pdistance1 As Double,
                       ponoff1 As Boolean,
                       pcolor1 As Color,
                       pheight2 As Double,
                       pdistance2 As Double,
                       ponoff2 As Boolean,
                       pcolor2 As Color,
                       pheight3 As Double,
                       pdistance3 As Double,
                       ponoff3 As Boolean,
                       pcolor3 As Color,
                       pheight4 As Double,
                       pdistance4 As Double,
                       ponoff4 As Boolean,
                       pcolor4 As Color,
                       pstyle1 As Integer,
                       pcolor5 As Color,
                       psize1 As Double,
                       pangle1 As Double,
                       pdisplay1 As Integer,
                       pscale1 As Double,
                       pfixangle1 As Boolean)
        ' Fields are assigned directly rather than through the properties. Loading all 23 values
        ' thus raises ValueUpdated once at the end instead of 23 times, and listeners never run
        ' between individual assignments.
        _height1 = pheight1
        _distance1 = pdistance1
        _onoff1 = ponoff1
        _color1 = pcolor1

        _height2 = pheight2
        _distance2 = pdistance2
        _onoff2 = ponoff2
        _color2 = pcolor2

        _height3 = pheight3
        _distance3 = pdistance3
        _onoff3 = ponoff3
        _color3 = pcolor3

        _height4 = pheight4
        _distance4 = pdistance4
        _onoff4 = ponoff4
        _color4 = pcolor4

        ' The display block is written last but before the event, so a handler sees it together
        ' with the four text blocks.
        _style1 = pstyle1
        _color5 = pcolor5
        _size1 = psize1
        _angle1 = pangle1
        _display1 = pdisplay1
        _scale1 = pscale1
        _fixangle1 = pfixangle1
        ' Single notification, sent only after every field above has been written.
        RaiseEvent ValueUpdated(Me, New EventArgs())
    End Sub

    ''' <summary>
    ''' Private, so GetInstance is the only way to obtain an object. The field initializers still
    ''' run as part of this constructor, giving the defaults declared above.
    ''' </summary>
    Private Sub New()

    End Sub
End Class
End Namespace
