' Wraps the HtmlHelp function exported by hhctrl.ocx so Windows Forms code can open a compiled
' help file at its contents, index, search page, a topic, a keyword or a context id, and can also
' sync or close help windows. Each public method makes one native call. It finds a window handle
' to own the help window, builds the value or structure that the chosen overload marshals, and
' passes a fixed command number that tells hhctrl.ocx what to do. Every method discards the native
' return value, so callers get no sign of failure, and no state is kept between calls.
Imports System.Runtime.InteropServices
Imports System.Windows.Forms


Namespace HtmlHelp.Daltebex


    ''' <summary>
    ''' All members are Shared and the class has no fields, so the methods need no setup and can be
    ''' called in any order.
    ''' </summary>
    Public Class [HtmlHelp]

        ''' <summary>
        ''' Holds the native declarations and the layouts they take; because it is Private, only the
        ''' Shared methods of HtmlHelp can reach them.
        ''' </summary>
        Private Class SafeNativeMethods
            ''' <summary>
            ''' Each overload fixes how the last argument is marshalled: an Integer goes by value, a
            ''' String goes as a pointer to text, and the class types go as a pointer to their
            ''' fields. Auto picks the Unicode entry point on current Windows. The Integer overload
            ''' passes its help file as a plain pointer, as Sync and CloseAll pass Nothing.
            ''' </summary>
            Public Declare Auto Function HtmlHelp Lib "hhctrl.ocx" (ByVal hwnd As HandleRef, _
               <MarshalAs(UnmanagedType.LPTStr)> ByVal helpFile As String, ByVal command As Integer, ByVal param As Integer) As Int32
            Public Declare Auto Function HtmlHelp Lib "hhctrl.ocx" (ByVal hwnd As HandleRef, _
               ByVal helpFile As String, ByVal command As Integer, ByVal param As String) As Int32
            Public Declare Auto Function HtmlHelp Lib "hhctrl.ocx" (ByVal hwnd As HandleRef, _
               ByVal helpFile As String, ByVal command As Integer, ByVal param As QUERY) As Int32
            Public Declare Auto Function HtmlHelp Lib "hhctrl.ocx" (ByVal hwnd As HandleRef, _
               ByVal helpFile As String, ByVal command As Integer, ByVal param As KEYWORD) As Int32
            Public Declare Auto Function HtmlHelp Lib "hhctrl.ocx" (ByVal hwnd As HandleRef, _
               ByVal helpFile As String, ByVal command As Integer, ByVal param As ALINK) As Int32
            Public Declare Auto Function HtmlHelp Lib "hhctrl.ocx" (ByVal hwnd As HandleRef, _
               ByVal helpFile As String, ByVal command As Integer, ByVal param As POPUP) As Int32
            ''' <summary>
            ''' Four Integers in sequence, so it marshals as a 16-byte block placed inline wherever
            ''' POPUP holds it, unlike the class types, which travel by pointer.
            ''' </summary>
            Public Structure RECT
               Public left, top, right, bottom As Integer
               Public Sub New(ByVal left As Integer, ByVal top As Integer, ByVal right As Integer, ByVal bottom As Integer)
                  Me.left = left
                  Me.top = top
                  Me.right = right
                  Me.bottom = bottom
               End Sub
            End Structure
            ''' <summary>
            ''' Two Integers, 8 bytes, placed inline in POPUP as the field pt.
            ''' </summary>
            Public Structure POINT
               Public x, y As Integer
               Public Sub New(ByVal x As Integer, ByVal y As Integer)
                  Me.x = x
                  Me.y = y
               End Sub
            End Structure
            <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Auto)> _
            Public Class QUERY
               ''' <summary>
               ''' Set when each instance is built, so the native side receives the structure's own
               ''' marshalled size; the String fields count as pointers, so the size differs between
               ''' 32-bit and 64-bit processes.
               ''' </summary>
               Public cbStruct As Integer = Marshal.SizeOf(GetType(QUERY))
               ''' <summary>
               ''' Boolean fields in these classes marshal as 4-byte values by default, so each one
               ''' takes a full Integer slot in the layout.
               ''' </summary>
               Public fUniCodeStrings As Boolean = True
               Public pszSearchQuery As String
               Public iProximity As Integer
               Public fStemmedSearch As Boolean
               Public fTitleOnly As Boolean
               Public fExecute As Boolean
               Public pszWindow As String
            End Class 'QUERY
            <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Auto)> _
            Public Class [KEYWORD]
               ''' <summary>
               ''' KEYWORD and ALINK have the same field order; the two lookup methods differ only
               ''' in which class they build and the command number they pass with it.
               ''' </summary>
               Public cbStruct As Integer = Marshal.SizeOf(GetType(KEYWORD))
               Public fReserved As Boolean
               Public pszKeywords As String
               Public pszUrl As String
               Public pszMsgText As String
               Public pszMsgTitle As String
               Public pszWindow As String
               Public fIndexOnFail As Boolean
            End Class 'KEYWORD
            <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Auto)> _
            Public Class [ALINK]
               Public cbStruct As Integer = Marshal.SizeOf(GetType(ALINK))
               Public fReserved As Boolean
               Public pszKeywords As String
               Public pszUrl As String
               Public pszMsgText As String
               Public pszMsgTitle As String
               Public pszWindow As String
               Public fIndexOnFail As Boolean
            End Class 'ALINK
            <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Auto)> _
            Public Class POPUP
               ''' <summary>
               ''' RECT and POINT are structures, so their fields sit inline between the other
               ''' fields rather than behind pointers.
               ''' </summary>
               Public cbStruct As Integer = Marshal.SizeOf(GetType(POPUP))
               Public hinst As IntPtr            ' Instance handle for string resource
               Public idString As Integer       ' String Resource ID, or text id if pszText
               Public pszText As String         ' used if idString is zero
               Public pt As POINT               ' top center of popup window
               Public clrForeground As Integer ' color values that
               Public clrBackground As Integer ' -1 means use default
               Public rcMargins As RECT            ' amount of space between edges of window
               Public pszFont As String         ' facename, pointsize, charset, BOLD ITALIC
            End Class 'POPUP
         End Class

        Public Shared Sub DisplayTocTab(ByVal parent As Control, ByVal helpFile As String)
            ' A Nothing parent is replaced by a new Control, and reading its Handle creates a
            ' window, so the native call gets a real owner handle.
            If (parent Is Nothing) Then
                parent = New Control
            End If
            ' HandleRef keeps parent reachable until the native call returns, so the control
            ' cannot be collected while the call is running.
            Dim handle As HandleRef = New HandleRef(parent, parent.Handle)
            ' Uses the Integer overload with a param of 0, so the help file name goes through its
            ' LPTStr-marshalled argument.
            SafeNativeMethods.HtmlHelp(handle, helpFile, 1, 0)
        End Sub

        Public Shared Sub DisplayIndexTab(ByVal parent As Control, ByVal helpFile As String)
            If (parent Is Nothing) Then
                parent = New Control
            End If
            Dim handle As HandleRef = New HandleRef(parent, parent.Handle)
            SafeNativeMethods.HtmlHelp(handle, helpFile, 2, 0)
        End Sub

        Public Shared Sub DisplaySearchTab(ByVal parent As Control, ByVal helpFile As String)
            If (parent Is Nothing) Then
                parent = New Control
            End If
            ' A new QUERY carries only its defaults: cbStruct, fUniCodeStrings set to True and a
            ' Nothing search string, which marshals as a null pointer.
            Dim query As SafeNativeMethods.QUERY = New SafeNativeMethods.QUERY
            Dim handle As HandleRef = New HandleRef(parent, parent.Handle)
            SafeNativeMethods.HtmlHelp(handle, helpFile, 3, query)
        End Sub

        Public Shared Sub DisplayTopic(ByVal parent As Control, ByVal helpFile As String, ByVal topic As String)
            If (parent Is Nothing) Then
                parent = New Control
            End If
            Dim handle As HandleRef = New HandleRef(parent, parent.Handle)
            ' Uses the String overload: topic is marshalled as a pointer to text, and a Nothing
            ' topic becomes a null pointer.
            SafeNativeMethods.HtmlHelp(handle, helpFile, 0, topic)
        End Sub

        Public Shared Sub LookupKeyword(ByVal parent As Control, ByVal helpFile As String, ByVal keywords As String)
            If (parent Is Nothing) Then
                parent = New Control
            End If
            Dim akeyword As SafeNativeMethods.KEYWORD = New SafeNativeMethods.KEYWORD
            ' Only pszKeywords is filled in; the other string fields stay Nothing and fIndexOnFail
            ' stays False.
            akeyword.pszKeywords = keywords
            Dim handle As HandleRef = New HandleRef(parent, parent.Handle)
            SafeNativeMethods.HtmlHelp(handle, helpFile, 13, akeyword)
        End Sub

        Public Shared Sub LookupALink(ByVal parent As Control, ByVal helpFile As String, ByVal keywords As String)
            If (parent Is Nothing) Then
                parent = New Control
            End If
            Dim alink As SafeNativeMethods.ALINK = New SafeNativeMethods.ALINK
            ' This method has the same shape as LookupKeyword; only the ALINK class and command 19
            ' differ.
            alink.pszKeywords = keywords
            Dim handle As HandleRef = New HandleRef(parent, parent.Handle)
            SafeNativeMethods.HtmlHelp(handle, helpFile, 19, alink)
        End Sub

        Public Shared Sub DisplayContextHelp(ByVal parent As Control, ByVal helpFile As String, ByVal topicId As Integer)
            If (parent Is Nothing) Then
                parent = New Control
            End If
            Dim handle As HandleRef = New HandleRef(parent, parent.Handle)
            ' topicId goes by value through the Integer overload, so a topicId of 42 is passed as
            ' the param argument itself rather than as a pointer.
            SafeNativeMethods.HtmlHelp(handle, helpFile, 15, topicId)
        End Sub

        Public Shared Sub Sync()
            ' New HandleRef is the default structure with a zero handle, and the Nothing help file
            ' marshals as a null pointer, so the call names no owner window and no file.
            SafeNativeMethods.HtmlHelp(New HandleRef, Nothing, 9, 0)
        End Sub

        Public Shared Sub CloseAll()
            ' This call has the same shape as Sync; only the command number differs.
            SafeNativeMethods.HtmlHelp(New HandleRef, Nothing, 18, 0)
        End Sub

    End Class 'HtmlHelp
End Namespace
