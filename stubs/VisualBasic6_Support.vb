' Stand-in for the migration library's VB6 App and Screen objects (VisualBasic6_Support).
Imports System.Reflection
Imports System.Runtime.CompilerServices

Namespace VisualBasic6_Support

    ''' <summary>VB6's App object: the version and folder of the program that asks.</summary>
    Public NotInheritable Class App6
        Public Shared Property HelpFile As String = ""

        Public Shared ReadOnly Property Major As Integer
            <MethodImpl(MethodImplOptions.NoInlining)>
            Get
                Return Assembly.GetCallingAssembly().GetName().Version.Major
            End Get
        End Property

        Public Shared ReadOnly Property Minor As Integer
            <MethodImpl(MethodImplOptions.NoInlining)>
            Get
                Return Assembly.GetCallingAssembly().GetName().Version.Minor
            End Get
        End Property

        Public Shared ReadOnly Property Revision As Integer
            <MethodImpl(MethodImplOptions.NoInlining)>
            Get
                Return Assembly.GetCallingAssembly().GetName().Version.Build
            End Get
        End Property

        Public Shared ReadOnly Property Path As String
            <MethodImpl(MethodImplOptions.NoInlining)>
            Get
                Return IO.Path.GetDirectoryName(Assembly.GetCallingAssembly().Location)
            End Get
        End Property
    End Class

    ''' <summary>VB6's Screen object, in pixels like the forms' Top, Left, Width and Height.</summary>
    Public NotInheritable Class Screen6
        Public Shared ReadOnly Property Width As Integer
            Get
                Return Screen.PrimaryScreen.Bounds.Width
            End Get
        End Property

        Public Shared ReadOnly Property Height As Integer
            Get
                Return Screen.PrimaryScreen.Bounds.Height
            End Get
        End Property

        Public Shared WriteOnly Property MousePointer As VBLibrary.VBRUN.MousePointerConstants
            Set(ByVal value As VBLibrary.VBRUN.MousePointerConstants)
                ' Only vbHourglass shows the wait cursor here, and every other constant gives the
                ' default cursor, unlike VB6's Screen.MousePointer, which shows each pointer it
                ' names and can be read back.
                Cursor.Current = If(value = VBLibrary.VBRUN.MousePointerConstants.vbHourglass, Cursors.WaitCursor, Cursors.Default)
            End Set
        End Property
    End Class

End Namespace
