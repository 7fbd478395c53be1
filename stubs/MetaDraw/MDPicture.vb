' Stand-in for the drawing control BTIS.MetaDraw, which can't be had: a picture (its objects with
' the picture rectangle and original size, or an image) and the objects it holds.
Imports System.ComponentModel
Imports System.Globalization

''' <summary>
''' A picture. Its text form, kept in the forms' .resx files and in .mdp files, is one line a
''' record of "Name=value" pairs split by ";": "Pic=left,top,width,height;Orig=width,height" for the
''' picture, and one line an object in drawing order, for example
''' "Type=2;Bounds=10,10,50,50;FillColor=White;Parent=11;Tag.Name=Left eye". Parent is the handle of
''' the object's group (objects are numbered from 11); a text may hold no ";".
''' </summary>
<TypeConverter(GetType(MDPictureConverter))>
Public Class MDPicture
    Friend Objects As New List(Of MDObject)
    Friend Image As Image
    Friend Rect As New Rectangle(0, 0, 1000, 1000)
    Friend OrigSize As SizeF

    Friend Shared Function FromText(ByVal text As String) As MDPicture
        Dim p As New MDPicture
        For Each line In text.Split({vbCr(0), vbLf(0)}, StringSplitOptions.RemoveEmptyEntries)
            Dim o As New MDObject, isObject = False
            For Each pair In line.Split(";"c)
                Dim kv = pair.Split({"="c}, 2)
                If kv.Length < 2 Then Continue For
                Dim name = kv(0).Trim(), v = kv(1).Trim()
                Dim n = Function() Array.ConvertAll(v.Split(","c), Function(s) CInt(Val(s)))
                Select Case name
                    Case "Pic" : p.Rect = New Rectangle(n()(0), n()(1), n()(2), n()(3))
                    Case "Orig" : p.OrigSize = New SizeF(n()(0), n()(1))
                    Case "Type" : o.Type = CType([Enum].Parse(GetType(ObjectTypes), v), ObjectTypes)
                    Case "Bounds" : o.Bounds = New Rectangle(n()(0), n()(1), n()(2), n()(3))
                    Case "Points"
                        Dim a = n()
                        ReDim o.Points(a.Length \ 2 - 1)
                        For i = 0 To o.Points.Length - 1 : o.Points(i) = New Point(a(2 * i), a(2 * i + 1)) : Next
                    Case "Parent" : o.Parent = p.Objects(n()(0) - 11)
                    Case "GroupID" : o.GroupID = n()(0)
                    Case "Visible" : o.Visible = Boolean.Parse(v)
                    Case "HotSpot" : o.HotSpot = n()(0)
                    Case "Shadow" : o.Shadow = CType(n()(0), ObjShadow)
                    Case "ShadowOfs" : o.ShadowOfsX = n()(0) : o.ShadowOfsY = n()(1)
                    Case "ShadowColor" : o.ShadowColor = ColorTranslator.FromHtml(v)
                    Case "FillColor" : o.FillColor = ColorTranslator.FromHtml(v)
                    Case "LineColor" : o.LineColor = ColorTranslator.FromHtml(v)
                    Case "TextColor" : o.TextColor = ColorTranslator.FromHtml(v)
                    Case "BackColor" : o.BackColor = ColorTranslator.FromHtml(v)
                    Case "BackStyle" : o.BackStyle = CType([Enum].Parse(GetType(BackStyle), v), BackStyle)
                    Case "FillStyle" : o.FillStyle = CType([Enum].Parse(GetType(FillStyle), v), FillStyle)
                    Case "LineStyle" : o.LineStyle = CType(n()(0), LineStyle)
                    Case "LineWidth" : o.LineWidth = n()(0)
                    Case "FontSize" : o.FontSize = CSng(Val(v))
                    Case "FontBold" : o.FontBold = Boolean.Parse(v)
                    Case "Text" : o.Text = v
                    Case Else
                        If name.StartsWith("Tag.") Then o.Tags(name.Substring(4)) = v
                End Select
                isObject = isObject OrElse (name <> "Pic" AndAlso name <> "Orig")
            Next
            If isObject Then p.Objects.Add(o)
        Next
        Return p
    End Function
End Class

''' <summary>Reads a picture from its text form, so that a .resx entry can hold it.</summary>
Public Class MDPictureConverter
    Inherits TypeConverter

    Public Overrides Function CanConvertFrom(ByVal context As ITypeDescriptorContext, ByVal sourceType As Type) As Boolean
        Return sourceType Is GetType(String) OrElse MyBase.CanConvertFrom(context, sourceType)
    End Function

    Public Overrides Function ConvertFrom(ByVal context As ITypeDescriptorContext, ByVal culture As CultureInfo, ByVal value As Object) As Object
        If TypeOf value Is String Then Return MDPicture.FromText(CStr(value))
        Return MyBase.ConvertFrom(context, culture, value)
    End Function
End Class

''' <summary>One object of a picture: its place, group, flags, tags and attributes.</summary>
Friend Class MDObject
    Public Type As ObjectTypes
    Public Bounds As Rectangle
    Public Points As Point() = {}
    Public Parent As MDObject
    Public GroupID As Integer
    Public Visible As Boolean = True
    Public Selected As Boolean
    Public HotSpot As Integer
    Public Tags As New Dictionary(Of String, Object)
    Public LinkStyles As New Dictionary(Of LinkIndex, LinkStyle)
    Public FillColor As Color = Color.White
    Public LineColor As Color = Color.Black
    Public TextColor As Color = Color.Black
    Public BackColor As Color = Color.White
    Public BackStyle As BackStyle
    Public FillStyle As FillStyle
    Public LineStyle As LineStyle
    Public LineWidth As Integer = 1
    Public Text As String = ""
    Public FontSize As Single = 10
    Public FontBold As Boolean
    Public Shadow As ObjShadow
    Public ShadowOfsX, ShadowOfsY As Integer
    Public ShadowColor As Color = Color.Gray

    ''' <summary>A copy of its own; map gives the copies of the objects before it (its group's).</summary>
    Public Function Copy(ByVal map As Dictionary(Of MDObject, MDObject)) As MDObject
        Dim c = DirectCast(MemberwiseClone(), MDObject)
        c.Points = CType(Points.Clone(), Point())
        c.Tags = New Dictionary(Of String, Object)(Tags)
        c.LinkStyles = New Dictionary(Of LinkIndex, LinkStyle)(LinkStyles)
        If Parent IsNot Nothing Then c.Parent = map(Parent)
        map(Me) = c
        Return c
    End Function
End Class
