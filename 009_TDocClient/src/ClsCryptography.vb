Namespace Cryptography

    ''' <summary>
    ''' The client's name for the shared Encrypt/Decrypt(text, key) that the site keeps in its Crypto
    ''' class (011's Crypto.vb, linked unchanged): the password in TDocClientConf.xml is written with
    ''' Encrypt and read back with Decrypt under the same key.
    ''' </summary>
    Public Class ClsCryptography
        Inherits Crypto
    End Class

End Namespace
