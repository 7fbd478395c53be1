Imports System.Reflection
Imports BTIS.MetaDraw
Imports Xunit

' The forms share one Windows Forms message loop under Mono: the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Opens a form as the program does, for each test, and closes it after.</summary>
Public MustInherit Class FormTest(Of T As {Form, New})
    Implements IDisposable

    Protected ReadOnly f As T = Open(New T())

    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        f.Dispose()
    End Sub
End Class

''' <summary>Drives the forms as a user would: shows them, raises their controls' events, answers their dialogs.</summary>
Module Helpers
    Private Const Any As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.DeclaredOnly

    Function Open(Of T As Form)(ByVal f As T) As T
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>Calls a method that the user reaches through the screen: a control's On... raiser or a form's handler.</summary>
    Function Raise(ByVal target As Object, ByVal name As String, ParamArray args() As Object) As Object
        Dim t = target.GetType()
        Do While t.GetMethod(name, Any) Is Nothing : t = t.BaseType : Loop
        Return t.GetMethod(name, Any).Invoke(target, args)
    End Function

    Sub Mouse(ByVal c As Control, ByVal what As String, ByVal pt As Point)
        Raise(c, "OnMouse" & what, New MouseEventArgs(MouseButtons.Left, 1, pt.X, pt.Y, 0))
    End Sub

    Function Field(ByVal target As Object, ByVal name As String) As FieldInfo
        Return target.GetType().GetField(name, Any)
    End Function

    ''' <summary>The drawing control's objects, for what its members don't tell (points, link styles).</summary>
    Function Objects(ByVal md As MetaDraw) As IList
        Return CType(Field(md, "objs").GetValue(md), IList)
    End Function

    ''' <summary>Each object's value of one attribute, making each object Current in turn.</summary>
    Function EveryObject(Of T)(ByVal md As MetaDraw, ByVal read As Func(Of T)) As List(Of T)
        Dim values As New List(Of T)
        For h = 11 To 10 + md.ObjCount(ObjHandle.objGroup1)
            md.Current = h
            values.Add(read())
        Next
        Return values
    End Function

    ''' <summary>The first client pixel that the control maps onto the logical point or past it.</summary>
    Function PixelOf(ByVal md As MetaDraw, ByVal x As Integer, ByVal y As Integer) As Point
        Dim p As Point
        Do While md.ClientToLogicX(p.X) < x : p.X += 1 : Loop
        Do While md.ClientToLogicY(p.Y) < y : p.Y += 1 : Loop
        Return p
    End Function

    ''' <summary>Runs act and answers the first window that it opens, as the user would.</summary>
    Sub Answer(ByVal act As Action, ByVal reply As Action(Of Form))
        Dim known As New List(Of Form)
        For Each f As Form In Application.OpenForms : known.Add(f) : Next
        Dim answered = False
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               Dim dialog As Form = Nothing
                               For Each f As Form In Application.OpenForms
                                   If Not known.Contains(f) AndAlso f.Visible Then dialog = f
                               Next
                               If dialog Is Nothing Then Return
                               t.Stop()
                               answered = True
                               reply(dialog)
                           End Sub
        t.Start()
        act()
        t.Dispose()
        Assert.True(answered, "no window opened")
    End Sub

    ''' <summary>The controls of a window, at any depth, of one type.</summary>
    Function Find(Of T As Control)(ByVal parent As Control) As List(Of T)
        Dim found As New List(Of T)
        For Each c As Control In parent.Controls
            If TypeOf c Is T Then found.Add(CType(c, T))
            found.AddRange(Find(Of T)(c))
        Next
        Return found
    End Function

    Sub Press(ByVal dialog As Form, ByVal text As String)
        Find(Of Button)(dialog).Find(Function(b) b.Text.Replace("&", "") = text).PerformClick()
    End Sub

    ''' <summary>Picks a colour in the colour dialog, then OK (or the button given).</summary>
    Sub PickColor(ByVal dialog As ColorDialog, ByVal c As Color, ByVal window As Form, Optional ByVal button As String = "OK")
        dialog.Color = c
        Press(window, button)
    End Sub

    ''' <summary>Types a path into the file dialog, then Open.</summary>
    Sub PickFile(ByVal window As Form, ByVal path As String)
        Find(Of ComboBox)(window).Find(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
        Press(window, "Open")
    End Sub
End Module
