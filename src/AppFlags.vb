''' <summary>
''' Keeps the program's fixed colours, flags, edition text and theme name as shared read-only fields
''' that are set when the type is initialised and read directly through the class. GetTheme returns
''' a constant, so changing any value means editing its initialiser here.
''' </summary>
Public NotInheritable Class AppFlags

    Public Shared ReadOnly LinkColor As Color = Color.RoyalBlue
    Public Shared ReadOnly CaptionColor As Color = Color.FromArgb(32, 32, 32)
    Public Shared ReadOnly ButtonTextColor As Color = Color.Black
    Public Shared ReadOnly ForeColor As Color = Color.Black
    Public Shared ReadOnly BackColor As Color = Color.White
    Public Shared ReadOnly TextColor As Color = Color.Black
    ''' <summary>Colour of the sensor readings.</summary>
    Public Shared ReadOnly ReadingColor As Color = Color.Black
    ''' <summary>Back colour of a page's header.</summary>
    Public Shared ReadOnly HeaderBackColor As Color = Color.SteelBlue
    ''' <summary>Fore colour of a page's header.</summary>
    Public Shared ReadOnly HeaderForeColor As Color = Color.White
    ''' <summary>Show temperatures in Fahrenheit first.</summary>
    Public Shared ReadOnly s As Boolean = False
    Public Shared ReadOnly DontOperate As Boolean = False
    Public Shared ReadOnly Edition As String = "Standard"
    Public Shared ReadOnly IsWindowsXp As Boolean = False
    Public Shared ReadOnly GraphicsReady As Boolean = True

    ''' <summary>
    ''' Takes no input and returns the same theme name on every call, whatever the fields above
    ''' hold.
    ''' </summary>
    Public Shared Function GetTheme() As String
        Return "Default"
    End Function

End Class
