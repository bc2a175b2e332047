''' <summary>
''' Integer status codes for the SkIo layer, where each error is SKIO_STS_MODULE plus a small code.
''' Masking a result with SKIO_STS_MODULE_MASK and comparing the result to SKIO_STS_MODULE tells
''' whether it comes from this module.
''' </summary>
Module SkCommIoErr
    ''' <summary>
    ''' As a signed Integer the mask is negative, and And with &amp;H2021000F leaves &amp;H20210000.
    ''' Success, 0, masks to 0 and so falls outside the module range.
    ''' </summary>
    Public Const SKIO_STS_MODULE_MASK As Integer = -65536                          '&HFFFF0000
    Public Const SKIO_STS_MODULE As Integer = 539033600                            '&H20210000

    Public Const SKIO_STS_SUCCESS As Integer = 0                                    '&H0

    Public Const SKIO_STS_EXECUTE_ERR As Integer = 539033601                        '&H20210001
    Public Const SKIO_STS_NONE_DEVICE As Integer = 539033602                        '&H20210002
    Public Const SKIO_STS_HANDLE_ERR As Integer = 539033603                         '&H20210003
    Public Const SKIO_STS_PARAM_ERR As Integer = 539033604                          '&H20210004
    Public Const SKIO_STS_MEM_ALLOC_ERR As Integer = 539033605                      '&H20210005
    Public Const SKIO_STS_CREATE_EVENT_ERR As Integer = 539033606                   '&H20210006

    Public Const SKIO_STS_USED_DEVICE As Integer = 539033614                        '&H2021000E
    Public Const SKIO_STS_WAIT_TIMEOUT As Integer = 539033615                       '&H2021000F

End Module
