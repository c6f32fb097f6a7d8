''' <summary>
''' Results of comparing the PCDMIS process with this client: bitness, roles, presence.
''' </summary>
Public Enum STATUS
    PCDIs32Bit_ClientIs64Bit
    PCDIs64Bit_ClientIs32Bit
    PCDAndClientInDifferentRoles
    PCDAndClientCanConnect
    PCDProcessNotFound
    PCDUnsuportedProcessIsRunning
    None
End Enum
