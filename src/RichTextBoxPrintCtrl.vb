''' <summary>
''' A RichTextBox that can print its own formatted text. Print lays out one page of the text,
''' from a character position, on the page of a PrintDocument (EM_FORMATRANGE), and returns the
''' position of the first character that did not fit, so a PrintPage handler can go on with the
''' next page.
''' </summary>
Public Class RichTextBoxPrintCtrl
    Inherits System.Windows.Forms.RichTextBox

    ' One inch is 1440 twips; the page bounds of PrintPageEventArgs are in hundredths of an inch.
    Private Const AnInch As Double = 14.4

    <System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential)> _
    Private Structure RECT
        Public Left As Integer
        Public Top As Integer
        Public Right As Integer
        Public Bottom As Integer
    End Structure

    <System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential)> _
    Private Structure CHARRANGE
        Public cpMin As Integer   ' first character of the range (0 = first in the control)
        Public cpMax As Integer   ' last character of the range (-1 = to the end)
    End Structure

    <System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential)> _
    Private Structure FORMATRANGE
        Public hdc As IntPtr          ' device to draw on
        Public hdcTarget As IntPtr    ' device to measure on
        Public rc As RECT             ' area to draw in (twips)
        Public rcPage As RECT         ' whole page (twips)
        Public chrg As CHARRANGE      ' characters to draw
    End Structure

    ''' <summary>
    ''' The legend code ends its lines with Chr(13), which a Windows rich-text box takes as a new
    ''' paragraph; the Mono box breaks lines only at Chr(10), so a lone Chr(13) is written as that.
    ''' </summary>
    Public Overrides Property SelectedText() As String
        Get
            Return MyBase.SelectedText
        End Get
        Set(ByVal value As String)
            If value = vbCr Then value = vbLf
            MyBase.SelectedText = value
        End Set
    End Property

    Private Const WM_USER As Integer = &H400
    Private Const EM_FORMATRANGE As Integer = WM_USER + 57

    <System.Runtime.InteropServices.DllImport("user32.dll")> _
    Private Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wp As IntPtr, ByVal lp As IntPtr) As IntPtr
    End Function

    ''' <summary>
    ''' Prints the characters from charFrom to charTo into the margin bounds of the page e, and
    ''' returns the index of the first character not printed (charTo or more when all fitted).
    ''' </summary>
    Public Function Print(ByVal charFrom As Integer, ByVal charTo As Integer, ByVal e As System.Drawing.Printing.PrintPageEventArgs) As Integer
        Dim rectToPrint As RECT
        rectToPrint.Top = CInt(e.MarginBounds.Top * AnInch)
        rectToPrint.Bottom = CInt(e.MarginBounds.Bottom * AnInch)
        rectToPrint.Left = CInt(e.MarginBounds.Left * AnInch)
        rectToPrint.Right = CInt(e.MarginBounds.Right * AnInch)

        Dim rectPage As RECT
        rectPage.Top = CInt(e.PageBounds.Top * AnInch)
        rectPage.Bottom = CInt(e.PageBounds.Bottom * AnInch)
        rectPage.Left = CInt(e.PageBounds.Left * AnInch)
        rectPage.Right = CInt(e.PageBounds.Right * AnInch)

        Dim hdc As IntPtr = e.Graphics.GetHdc()

        Dim fmtRange As FORMATRANGE
        fmtRange.chrg.cpMax = charTo
        fmtRange.chrg.cpMin = charFrom
        fmtRange.hdc = hdc
        fmtRange.hdcTarget = hdc
        fmtRange.rc = rectToPrint
        fmtRange.rcPage = rectPage

        Dim res As IntPtr = IntPtr.Zero
        Dim wparam As IntPtr = New IntPtr(1)   ' 1 = draw, not only measure

        ' The structure is passed to the control through unmanaged memory.
        Dim lparam As IntPtr = System.Runtime.InteropServices.Marshal.AllocCoTaskMem(System.Runtime.InteropServices.Marshal.SizeOf(fmtRange))
        Try
            System.Runtime.InteropServices.Marshal.StructureToPtr(fmtRange, lparam, False)
            res = SendMessage(Handle, EM_FORMATRANGE, wparam, lparam)
        Finally
            System.Runtime.InteropServices.Marshal.FreeCoTaskMem(lparam)
            e.Graphics.ReleaseHdc(hdc)
        End Try

        ' The control keeps layout data after a FORMATRANGE; a call with no structure frees it.
        SendMessage(Handle, EM_FORMATRANGE, IntPtr.Zero, IntPtr.Zero)

        Return res.ToInt32()
    End Function

End Class
