Namespace Pelravia.Bank.RetailBanking.Enumerations

    ''' <summary>
    ''' Whether a screen is adding a new record, editing one, or neither.
    ''' </summary>
    Public Enum eScreenMode
        None
        Insert
        Update
    End Enum

    Public Enum eControlState
        None
        Visible
        Invisible
        Enable
        Disable
    End Enum

End Namespace
