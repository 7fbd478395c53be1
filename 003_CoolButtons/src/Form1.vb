Imports BTIS.MetaDraw

Public Class Form1
    Inherits System.Windows.Forms.Form

    <STAThread()> Public Shared Sub Main()
        Application.Run(New Form1)
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    'Declare  Variables
    Private bHotSpot, bPressed As Boolean
    Private iXOff, iYOff, iCurrent, iStatus As Integer

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Preset a few variables
        iXOff = 10
        iYOff = 10

        'Assign values to the text objects
        With MetaDraw1
            'Set HotSpots On => just in case
            .HotSpots = True
            .AddObject(ObjectTypes.ObjText, New Rectangle(50, 50, 50, 50))
            .FontBold = True
            .FontSize = 18
            .TextColor = Color.Black
            .Text = "The  button last clicked: "
            ' Handle of the status text just added; HitObject switches to it to rewrite the text.
            iStatus = .Current

        End With

    End Sub

    Private Sub MetaDraw1_HitObject(ByVal sender As System.Object, ByVal e As BTIS.MetaDraw.HitObjectEventArgs) Handles MetaDraw1.HitObject
        ' This is the event that is fired when the user presses a button
        Dim iCurrentHandle As Long
        Dim sButtonName As String

        'Save the current object handle
        'so as not to disrupt anything
        iCurrentHandle = MetaDraw1.Current

        'Save the name of the button
        sButtonName = CStr(MetaDraw1.ObjTags("CoolName"))

        'Change the Text object to display the name of the button pressed
        MetaDraw1.Current = iStatus
        ' The prefix matches the text set in Form1_Load.
        MetaDraw1.Text = "The  button last clicked: " & sButtonName

        'Restore the current object
        'just so as not to interfere with any other logic
        MetaDraw1.Current = iCurrentHandle
    End Sub

    Private Sub MetaDraw1_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MetaDraw1.MouseDown
        'Moving the object down and to the right so as to give the appearance of pressing down on
        'the object
        If bHotSpot And (Not bPressed) Then

            'Move object down and left a little bit
            With MetaDraw1
                .Current = iCurrent
                .MoveObjects(iXOff, iYOff, MoveFlags.MvFlgNoUndo)
                .ObjShadowOfsX = 0
                .ObjShadowOfsY = 0
                ' This is cleared only on release, so repeated MouseDown events cannot push the
                ' button further.
                bPressed = True
            End With
        End If
    End Sub

    Private Sub MetaDraw1_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MetaDraw1.MouseUp
        'Move the object back to give the appearance of lifting up
        'and shadow back in place
        If bPressed Then
            'Move object back up to the left
            With MetaDraw1
                ' These are the MouseDown offsets reversed, so the button returns exactly: with 10
                ' and 10 it moves back 10 left and 10 up.
                .MoveObjects(-iXOff, -iYOff, MoveFlags.MvFlgNoUndo)
                ' The shadow is reset to the press distance, so iXOff and iYOff also set the
                ' resting shadow.
                .ObjShadowOfsX = iXOff
                .ObjShadowOfsY = iYOff
                bPressed = False
            End With
        End If
    End Sub

    ''' <summary>
    ''' iCurrent is updated only when bHotSpot comes out True, and MouseDown moves that saved
    ''' object.
    ''' </summary>
    Private Sub MetaDraw1_OnHotSpot(ByVal sender As System.Object, ByVal e As BTIS.MetaDraw.HotSpotEventArgs) Handles MetaDraw1.OnHotSpot
        'Turn HotSpot On or Off
        bHotSpot = (e.State = HotSpot.On)
        'Need to save the current button
        'so I can reference it in MetaDraw1_MouseDown and MetaDraw1_MouseUp
        If bHotSpot Then iCurrent = MetaDraw1.Current
    End Sub
End Class
