Namespace NsComm
    ''' <summary>
    ''' How a document window opens; passed as Integer to OpenDocu (0 add, 1 edit, 2 copy).
    ''' </summary>
    Public Enum nEdit
        nAdd = 0
        nEdit = 1
        nCopy = 2
    End Enum
End Namespace

Namespace NsCommBill
    ''' <summary>
    ''' Bill helpers namespace; the program only imports it.
    ''' </summary>
    Public Module CommBill
    End Module
End Namespace
