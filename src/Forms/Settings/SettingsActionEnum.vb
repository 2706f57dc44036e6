Namespace Forms.Settings
''' <summary>
''' What the user chose in SettingsForm; None when it closed another way.
''' </summary>
Public Enum SettingsActionEnum
    None
    ChangePass
    ImpExp
    Edit
End Enum
End Namespace
