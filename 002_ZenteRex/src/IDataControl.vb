''' <summary>
''' Contract for data-bound input controls. A control maps one database field and takes part in
''' fill, validate, insert and update.
''' </summary>
Public Interface IDataControl
    Enum enuReadWriteType
        WT_READONLY
        WT_WRITEONLY
        WT_READWRITE
    End Enum
    'Database field mapping
    Property MONDatabaseField() As String
    'Default Value, in case of insert
    Property MONDefaultValue() As String
    'Required , just in case......
    Property MONRequired() As Boolean
    ''' <summary>
    ''' Read/write mode of the field, as one of enuReadWriteType.
    ''' </summary>
    Property MONReadWrite() As enuReadWriteType
    'Marks the Value changed, due to user interaction
    Property MONDirty() As Boolean
    'Fills the p_Update containing the insert sql stataments ready to be executed
    Sub MONSQLUpdate(ByRef p_Update As CLS_SQLUpdate)
    'Fills the p_Insert containing the insert sql stataments ready to be executed
    Sub MONSQLInsert(ByRef p_Insert As CLS_SQLInsert)
    'Fill values from datarow to cntrols
    Sub MONFillValue(ByRef dr As DataRow)
    'Validates all data if ok returns true else return false
    Function MONValidate(ByRef p_ErrorCollector As CLS_ErrorCollector) As Boolean
End Interface
