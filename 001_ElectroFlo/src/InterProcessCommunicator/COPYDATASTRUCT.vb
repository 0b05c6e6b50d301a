' Mirrors the Win32 COPYDATASTRUCT used to pass a data block with WM_COPYDATA messages.
Namespace InterProcessCommunicator
    
    Public Structure COPYDATASTRUCT
        Public dwData As IntPtr
        Public cbData As Int32
        Public lpData As IntPtr
    End Structure
End Namespace
