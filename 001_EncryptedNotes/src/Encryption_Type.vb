''' <summary>
''' The text modes of Crypt: a one-way hash, Two_Way_Encryption_None (plain DES) and
''' Two_Way_Encryption_AES (System_Functions' double RC6).
''' </summary>
Public Enum Encryption_Type
    One_Way_Encryption_Hash
    Two_Way_Encryption_None
    Two_Way_Encryption_AES
End Enum
