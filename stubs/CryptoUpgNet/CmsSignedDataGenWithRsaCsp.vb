' Stand-in for CryptoUpgNet.NonExportablePK.CmsSignedDataGenWithRsaCsp (outside library, not in
' the repo): only the members cFirmaDigitale calls, on BouncyCastle's CMS generator. It signs with
' the private key it is given, and so gives a real CMS (PKCS#7) signature.
Imports Org.BouncyCastle.Asn1.Cms
Imports Org.BouncyCastle.Cms
Imports Org.BouncyCastle.Crypto
Imports Org.BouncyCastle.X509

Namespace CryptoUpgNet.NonExportablePK

    Public Class CmsSignedDataGenWithRsaCsp
        Inherits CmsSignedDataGenerator

        ''' <summary>
        ''' The caller passes Nothing as rsaCsp and the key as privateKey; only the key is used.
        ''' AddCertificates and Generate(content, encapsulate) come from the BouncyCastle generator.
        ''' </summary>
        Public Sub MyAddSigner(ByVal rsaCsp As Object, ByVal cert As X509Certificate, ByVal privateKey As AsymmetricKeyParameter,
                               ByVal encryptionOid As String, ByVal digestOid As String,
                               ByVal signedAttr As AttributeTable, ByVal unsignedAttr As AttributeTable)
            AddSigner(privateKey, cert, encryptionOid, digestOid, signedAttr, unsignedAttr)
        End Sub

    End Class

End Namespace
