' Stand-in for the VB6 migration library (VBLibrary): the VB6 form, controls and helpers that the
' migrated forms use, written on Windows Forms.
Imports System.Reflection

Namespace VBLibrary

    Public Class VB6Form
        Inherits Form

        ''' <summary>Raised when the form closes; a Cancel other than 0 keeps it open.</summary>
        Public Event Unload(ByRef Cancel As Short)

        ''' <summary>
        ''' Set by a test: called with each form that is shown modally or that runs its own message
        ''' loop, once it is on screen. The form is closed when the call returns.
        ''' </summary>
        Public Shared ShowHandler As Action(Of VB6Form)

        Private Shared loopDepth As Integer
        Private mMousePointer As VBRUN.MousePointerConstants
        Private mBorderStyle As VBRUN.FormBorderStyleConstants

        Protected Property ObjectIsInitializing As Boolean
        Public Property MDIChild As Boolean
        Public Property HelpContextID As Integer

        Protected Overridable Sub InitializeComponents()
        End Sub

        ''' <summary>Show(1) is modal; Show(0) is modeless, inside the MDI window when MDIChild is set.</summary>
        Public Overloads Sub Show(ByVal Modal As Integer, Optional ByVal OwnerForm As Object = Nothing)
            ' OwnerForm is ignored in this stub, whereas in VB6 it makes the given form the owner
            ' of the one shown.
            If Modal = 1 Then
                loopDepth += 1
                Try
                    ShowDialog()
                Finally
                    loopDepth -= 1
                    ' The form is disposed as soon as its dialog returns, unlike VB6, where a
                    ' modal form hidden with Hide stays loaded and its controls can still be read
                    ' afterwards.
                    Dispose()
                End Try
                Return
            End If
            If MDIChild AndAlso VB6MdiForm.Current IsNot Nothing Then MdiParent = VB6MdiForm.Current
            If loopDepth > 0 Then
                MyBase.Show()
                Activate()
            Else
                ' No message loop runs yet (as in Sub Main): this form runs one until it closes.
                loopDepth += 1
                Try
                    Application.Run(Me)
                Finally
                    loopDepth -= 1
                End Try
            End If
        End Sub

        Protected Overrides Sub OnShown(ByVal e As EventArgs)
            MyBase.OnShown(e)
            If ShowHandler IsNot Nothing AndAlso (Modal OrElse MdiParent Is Nothing) Then
                BeginInvoke(New MethodInvoker(Sub()
                                                  ShowHandler(Me)
                                                  If Not IsDisposed AndAlso Visible Then Close()
                                              End Sub))
            End If
        End Sub

        Protected Overrides Sub OnFormClosing(ByVal e As FormClosingEventArgs)
            Dim Cancel As Short = 0
            RaiseEvent Unload(Cancel)
            If Cancel <> 0 Then e.Cancel = True
            MyBase.OnFormClosing(e)
        End Sub

        Public Property MousePointer As VBRUN.MousePointerConstants
            Get
                Return mMousePointer
            End Get
            Set(ByVal value As VBRUN.MousePointerConstants)
                mMousePointer = value
                ' Every MousePointer value but vbHourglass shows the default cursor here, whereas
                ' VB6 gives each value its own cursor.
                Cursor = If(value = VBRUN.MousePointerConstants.vbHourglass, Cursors.WaitCursor, Cursors.Default)
            End Set
        End Property

        Public Shadows Property BorderStyle As VBRUN.FormBorderStyleConstants
            Get
                Return mBorderStyle
            End Get
            Set(ByVal value As VBRUN.FormBorderStyleConstants)
                mBorderStyle = value
                ' Only vbFixedSingle changes the window, and any other value is stored without
                ' effect, unlike VB6, where each border style is applied.
                If value = VBRUN.FormBorderStyleConstants.vbFixedSingle Then FormBorderStyle = FormBorderStyle.FixedSingle
            End Set
        End Property

        Public Property MaxButton As Boolean
            Get
                Return MaximizeBox
            End Get
            Set(ByVal value As Boolean)
                MaximizeBox = value
            End Set
        End Property

        Public Property MinButton As Boolean
            Get
                Return MinimizeBox
            End Get
            Set(ByVal value As Boolean)
                MinimizeBox = value
            End Set
        End Property

        Public ReadOnly Property hWnd As Integer
            Get
                Return Handle.ToInt32()
            End Get
        End Property

        ''' <summary>The number of controls on the form, as VB6's Form.Count.</summary>
        Public ReadOnly Property Count As Integer
            Get
                ' Only the form's direct children are counted, unlike VB6, whose Controls
                ' collection also holds the controls inside frames and the menu items.
                Return Controls.Count
            End Get
        End Property
    End Class

    Public Class VB6MdiForm
        Inherits VB6Form

        ''' <summary>The open MDI window, the parent of forms shown with MDIChild set.</summary>
        Friend Shared Current As VB6MdiForm

        Public Sub New()
            IsMdiContainer = True
        End Sub

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            Current = Me
            MyBase.OnLoad(e)
        End Sub

        Protected Overrides Sub OnFormClosed(ByVal e As FormClosedEventArgs)
            If Current Is Me Then Current = Nothing
            MyBase.OnFormClosed(e)
        End Sub
    End Class

    ''' <summary>
    ''' A VB6 control array: each member's index is the number after the last "_" of its name
    ''' (mnuArqOpc_003 is 3), and a click on a member calls the form's &lt;array&gt;_Click(Index).
    ''' </summary>
    Public Class VB6ControlArray(Of T As Class)
        Private ReadOnly members As New Dictionary(Of Short, T)

        Public Sub New(ByVal items() As T)
            For Each item As T In items
                Dim name As String = CStr(CallByName(item, "Name", CallType.Get))
                Dim cut As Integer = name.LastIndexOf("_"c)
                Dim index As Short = CShort(name.Substring(cut + 1))
                Dim handlerName As String = name.Substring(0, cut) & "_Click"
                members(index) = item
                GetType(T).GetEvent("Click").AddEventHandler(item, New EventHandler(Sub(sender, e) RaiseClick(sender, handlerName, index)))
            Next
        End Sub

        Default Public ReadOnly Property Item(ByVal Index As Short) As T
            Get
                ' A missing index throws KeyNotFoundException here, unlike VB6, which raises error
                ' 340 for a control array element that doesn't exist.
                Return members(Index)
            End Get
        End Property

        Private Shared Sub RaiseClick(ByVal sender As Object, ByVal handlerName As String, ByVal index As Short)
            Dim frm As Form
            If TypeOf sender Is ToolStripItem Then
                Dim strip As ToolStrip = CType(sender, ToolStripItem).Owner
                Do While TypeOf strip Is ToolStripDropDown AndAlso CType(strip, ToolStripDropDown).OwnerItem IsNot Nothing
                    strip = CType(strip, ToolStripDropDown).OwnerItem.Owner
                Loop
                frm = strip.FindForm()
            Else
                frm = CType(sender, Control).FindForm()
            End If
            Dim handler As MethodInfo = frm.GetType().GetMethod(handlerName, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
            handler.Invoke(frm, New Object() {index})
        End Sub
    End Class

    Public Class VB6MainMenu
        Inherits MenuStrip
    End Class

    Public Class VB6Menu
        Inherits ToolStripMenuItem
    End Class

    ''' <summary>A toolbar button; Key comes from the Tag the designer writes ("Key" vbCr "SAI" vbLf).</summary>
    Public Class VB6Button
        Private ReadOnly mItem As ToolStripItem

        Public Sub New(ByVal item As ToolStripItem)
            mItem = item
        End Sub

        Public ReadOnly Property Key As String
            Get
                Return TagValue(mItem.Tag, "Key")
            End Get
        End Property

        Public Property Enabled As Boolean
            Get
                Return mItem.Enabled
            End Get
            Set(ByVal value As Boolean)
                mItem.Enabled = value
            End Set
        End Property

        ''' <summary>The value of one setting in a designer Tag made of name vbCr value vbLf pairs.</summary>
        Friend Shared Function TagValue(ByVal tag As Object, ByVal name As String) As String
            For Each pair As String In CStr(tag & "").Split(ChrW(10))
                Dim parts() As String = pair.Split(ChrW(13))
                If parts.Length = 2 AndAlso parts(0) = name Then Return parts(1)
            Next
            Return ""
        End Function
    End Class

    Public Class VB6Toolbar
        Inherits Control
        Implements ISupportInitialize

        Public Event ButtonClick(ByVal Button As VB6Button)
        Private mToolStrip As ToolStrip

        Public Property ButtonHeight As Single
        Public Property ButtonWidth As Single
        Public Property ImageList As VB6ImageList

        Public Property ToolStrip As ToolStrip
            Get
                Return mToolStrip
            End Get
            Set(ByVal value As ToolStrip)
                mToolStrip = value
                ' The designer adds the buttons after it hands the strip over.
                AddHandler value.ItemAdded, Sub(sender, e) AddHandler e.Item.Click, Sub(item, args) RaiseEvent ButtonClick(New VB6Button(CType(item, ToolStripItem)))
            End Set
        End Property

        Public ReadOnly Property Buttons(ByVal Key As String) As VB6Button
            Get
                For Each item As ToolStripItem In mToolStrip.Items
                    If VB6Button.TagValue(item.Tag, "Key") = Key Then Return New VB6Button(item)
                Next
                ' Only a Key finds a button here, and an unknown one gives Nothing, unlike the VB6
                ' Toolbar, whose Buttons also takes an index and raises an "Element not found"
                ' error for an unknown member.
                Return Nothing
            End Get
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class VB6StatusBar
        Inherits Control
        Implements ISupportInitialize

        Public Property StatusStrip As StatusStrip

        ''' <summary>Panels are numbered from 1, as in VB6.</summary>
        Public ReadOnly Property Panels(ByVal Index As Integer) As ToolStripItem
            Get
                Return StatusStrip.Items(Index - 1)
            End Get
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        ''' <summary>A panel whose Tag says AutoSize 1 (VB6's sbrSpring) takes the rest of the bar.</summary>
        Public Sub EndInit() Implements ISupportInitialize.EndInit
            For Each panel As ToolStripItem In StatusStrip.Items
                If VB6Button.TagValue(panel.Tag, "AutoSize") = "1" Then
                    CType(panel, ToolStripStatusLabel).Spring = True
                    panel.AutoSize = True
                End If
            Next
        End Sub
    End Class

    Public Class VB6ImageList
        Inherits Component
        Implements ISupportInitialize

        Public Property ImageList As ImageList
        Public Property MaskColor As Color
        Public Property Name As String
        Public Property Name6 As String
        Public Property ParentForm As Form

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class VB6Label
        Inherits Label

        Public Property Caption As String
            Get
                Return Text
            End Get
            Set(ByVal value As String)
                Text = value
            End Set
        End Property

        Public WriteOnly Property BackStyle As VB6BackStyleConstants
            Set(ByVal value As VB6BackStyleConstants)
                ' Only vbTransparent is acted on, so setting vbOpaque afterwards leaves the back
                ' color transparent, unlike VB6.
                If value = VB6BackStyleConstants.vbTransparent Then BackColor = Color.Transparent
            End Set
        End Property
    End Class

    Public Class VB6TextBox
        Inherits TextBox

        ''' <summary>VB6's KeyPress, with the key code that the handler may change.</summary>
        Public Shadows Event KeyPress(ByRef KeyAscii As Short)

        Public Sub SetFocus()
            Focus()
        End Sub

        Public Property PasswordChar_ As Char
            Get
                Return PasswordChar
            End Get
            Set(ByVal value As Char)
                PasswordChar = value
            End Set
        End Property

        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            Dim KeyAscii As Short = CShort(AscW(e.KeyChar))
            RaiseEvent KeyPress(KeyAscii)
            If KeyAscii = 0 Then e.Handled = True Else e.KeyChar = ChrW(KeyAscii)
            MyBase.OnKeyPress(e)
        End Sub
    End Class

    Public Class VB6CheckBox
        Inherits CheckBox

        ''' <summary>0 unchecked, 1 checked.</summary>
        Public Property Value As Integer
            Get
                Return If(Checked, 1, 0)
            End Get
            Set(ByVal value As Integer)
                ' Any value but 1, VB6's 2 (vbGrayed) included, unchecks the box here, as no
                ' grayed state is kept.
                Checked = (value = 1)
            End Set
        End Property
    End Class

    Public Class VB6CommandButton
        Inherits Button
    End Class

    Public Class VB6Frame
        Inherits GroupBox

        Public Shadows Event Click As EventHandler

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            RaiseEvent Click(Me, e)
        End Sub
    End Class

    Public Class VB6PictureBox
        Inherits PictureBox
    End Class

    Public Class VB6Image
        Inherits PictureBox
    End Class

    Public Class VB6CommonDialog
        Inherits Component

        ''' <summary>Set by a test: answers ShowOpen with a file name, or Nothing for Cancel.</summary>
        Public Shared OpenHandler As Func(Of VB6CommonDialog, String)

        Public Property CancelError As Boolean
        Public Property ColorDialog As ColorDialog
        Public Property DefaultExt As String = ""
        Public Property DialogTitle As String = ""
        Public Property FileName As String = ""
        Public Property Filter As String = ""
        Public Property FontDialog As FontDialog
        Public Property FontSize As Single
        Public Property InitDir As String = ""
        Public Property MaxFileSize As Short
        Public Property Name As String
        Public Property Name6 As String
        Public Property OpenFileDialog As OpenFileDialog
        Public Property ParentForm As Form
        Public Property PrintDialog As PrintDialog
        Public Property SaveFileDialog As SaveFileDialog

        ''' <summary>The open dialog; Cancel raises error 32755 when CancelError is set.</summary>
        Public Sub ShowOpen()
            Dim chosen As String
            If OpenHandler IsNot Nothing Then
                chosen = OpenHandler(Me)
            Else
                If OpenFileDialog Is Nothing Then OpenFileDialog = New OpenFileDialog
                With OpenFileDialog
                    .DefaultExt = DefaultExt
                    .FileName = FileName
                    .Title = DialogTitle
                    .Filter = Filter
                    .InitialDirectory = InitDir
                    chosen = If(.ShowDialog(ParentForm) = DialogResult.OK, .FileName, Nothing)
                End With
            End If
            If chosen Is Nothing Then
                If CancelError Then Err.Raise(32755, , "Cancel was selected.")
                Return
            End If
            FileName = chosen
        End Sub
    End Class

    Public Enum VB6BorderStyleConstants
        vbFixedSingle = 1
    End Enum

    Public Enum VB6BackStyleConstants
        vbTransparent = 0
    End Enum

    Public Module VB6Methods

        ''' <summary>Set by a test: answers MsgBox6 (prompt, title) instead of the message box.</summary>
        Public MsgBoxHandler As Func(Of String, String, MsgBoxResult)

        Public Function MsgBox6(ByVal Prompt As Object, Optional ByVal Buttons As MsgBoxStyle = MsgBoxStyle.OkOnly, Optional ByVal Title As Object = Nothing) As MsgBoxResult
            If MsgBoxHandler IsNot Nothing Then Return MsgBoxHandler(CStr(Prompt), CStr(Title))
            Return MsgBox(Prompt, Buttons, Title)
        End Function

        ''' <summary>Ends the form, so the next use of its default instance is a new form.</summary>
        Public Sub Unload6(ByVal Form As Object)
            Dim frm As Form = CType(Form, Form)
            frm.Close()
            ' A modal form is disposed by Show(1) once its dialog returns.
            If Not frm.Modal Then frm.Dispose()
        End Sub

        Public Sub DoEvents6()
            ' VB6's DoEvents returns the number of open forms, but this one returns nothing.
            Application.DoEvents()
        End Sub

        Public Function Len6(ByVal Expression As Object) As Integer
            ' Null gives 0 here, unlike VB6's Len, which returns Null for a Null argument.
            If Expression Is Nothing OrElse TypeOf Expression Is DBNull Then Return 0
            Return Len(CStr(Expression))
        End Function

        Public Function IsNumeric6(ByVal Expression As Object) As Boolean
            Return IsNumeric(Expression)
        End Function

        Public Function IsNull6(ByVal Expression As Object) As Boolean
            Return TypeOf Expression Is DBNull
        End Function

        Public ReadOnly Property DBEngine6 As VBLib.DAO.DAODBEngine
            Get
                Return New VBLib.DAO.DAODBEngine
            End Get
        End Property
    End Module

End Namespace

Namespace VBLibrary.VBRUN

    Public Enum AlignConstants
        vbAlignTop = 1
    End Enum

    Public Enum MousePointerConstants
        vbDefault = 0
        vbHourglass = 11
    End Enum

    Public Enum CheckBoxConstants
        vbUnchecked = 0
        vbChecked = 1
    End Enum

    Public Enum FormBorderStyleConstants
        vbFixedSingle = 1
    End Enum

End Namespace
