' Defines a data-access contract whose writes return success flags and whose reads return
' DataTables, plus an AllOk error code.
Namespace DB

  Public Interface ICommonDBAccess
    Function Insert() As Boolean
    Function Update() As Boolean
    Function Delete() As Boolean
    Function SelectOne() As DataTable
    Function SelectAll() As DataTable
  End Interface

  ' zusätzlicher Error-Code
  Public Enum LLBLError As Integer
    AllOk = 0
  End Enum
End Namespace
