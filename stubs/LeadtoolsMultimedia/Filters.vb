' Stand-in for the LEAD video filters that the play control runs each frame through (the COM
' libraries LMVDeinterlaceLib and LMVCallbackLib): the deinterlacer, and the callback filter that
' hands each frame to the program. Only the members that this program calls.

''' <summary>A filter of the play control's chain: it gets each frame's buffer in turn and may change it.</summary>
Friend Interface IFrameFilter
    Sub Process(ByVal data As IntPtr, ByVal width As Integer, ByVal height As Integer, ByVal bitCount As Integer, ByVal size As Integer)
End Interface

Namespace Global.LMVDeinterlaceLib
    ''' <summary>
    ''' The deinterlace filter: while Enabled, each odd row becomes the mean of the rows above and
    ''' below it, so the two fields of an interlaced frame no longer comb.
    ''' </summary>
    Public Class LMVDeinterlace
        Implements IFrameFilter

        Public Property Enabled As Boolean

        Private Sub Process(ByVal data As IntPtr, ByVal width As Integer, ByVal height As Integer, ByVal bitCount As Integer, ByVal size As Integer) Implements IFrameFilter.Process
            If Not Enabled Then Return
            Dim stride As Integer = size \ height
            Dim bytes(size - 1) As Byte
            Marshal.Copy(data, bytes, 0, size)
            For y As Integer = 1 To height - 2 Step 2
                For x As Integer = y * stride To y * stride + stride - 1
                    bytes(x) = CByte((CInt(bytes(x - stride)) + bytes(x + stride)) \ 2)
                Next
            Next
            Marshal.Copy(bytes, 0, data, size)
        End Sub
    End Class
End Namespace

Namespace Global.LMVCallbackLib
    Public Interface ILMVUserCallback2
        Sub ReceiveProc(ByVal pData As Integer, ByVal lWidth As Integer, ByVal lHeight As Integer, ByVal lBitCount As Integer, ByVal lSize As Integer, ByVal bTopDown As Integer)
    End Interface

    Public Interface ILMVCallback
        Property ReceiveProcObj As Object
    End Interface

    ''' <summary>
    ''' The callback filter: hands each frame, rows top first, to ReceiveProcObj (an
    ''' ILMVUserCallback2) as the address of its buffer, which the play control keeps below 2 GB so
    ''' that it fits the Integer.
    ''' </summary>
    Public Class LMVCallback
        Implements ILMVCallback, IFrameFilter

        Public Property ReceiveProcObj As Object Implements ILMVCallback.ReceiveProcObj

        Private Sub Process(ByVal data As IntPtr, ByVal width As Integer, ByVal height As Integer, ByVal bitCount As Integer, ByVal size As Integer) Implements IFrameFilter.Process
            If ReceiveProcObj IsNot Nothing Then CType(ReceiveProcObj, ILMVUserCallback2).ReceiveProc(data.ToInt32(), width, height, bitCount, size, 1)
        End Sub
    End Class
End Namespace
