' Permission actions under the names the forms use; the codes are mdlMain.PermissionAction's,
' as CheckPermission maps them (0 VIEW, 1 CREATE, 2 UPDATE, 3 DELETE, 4 CANCEL, 5 PRINT).
Public Enum AccessTypes
    Save = PermissionAction.Create
    Update = PermissionAction.Edit
End Enum

Public Enum AccessLevel
    Create = PermissionAction.Create
    Alter = PermissionAction.Edit
End Enum

Public Enum ActiveStatus
    Add = PermissionAction.Create
    Edit = PermissionAction.Edit
End Enum

Public Enum Privilege
    Add = PermissionAction.Create
    Modify = PermissionAction.Edit
    Remove = PermissionAction.Delete
End Enum

Public Enum Permission
    All_Permission = PermissionAction.View
End Enum

' The ExecuteQuery result that frmEOY and frmDoctor compare with (0, as frmEOY reads it).
Public Enum ExecutionStatus
    Success = 0
End Enum
