''' <summary>When a combo list opens its select list: the values of ComboListControl.SelectListMode.</summary>
Public Enum SelectListModeEnum As Integer
    LIST = 1
End Enum
