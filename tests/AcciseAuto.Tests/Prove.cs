/*
 * Helpers shared by the tests. They create fresh temporary folders, make a self-signed RSA
 * certificate saved as a .p12, and sign the office's outcome files into the service's folder. They
 * also reach private fields and methods by reflection. ServizioDogane starts the customs service
 * on its own folder and disposes it. The Dogane collection definition gives every class marked
 * [Collection("Dogane")] that single instance and keeps those classes from running in parallel
 * with each other.
 */
using System;
using System.IO;
using System.Reflection;
using Accise.Libreria;
using Org.BouncyCastle.Asn1.X509;
using Org.BouncyCastle.Crypto;
using Org.BouncyCastle.Crypto.Generators;
using Org.BouncyCastle.Crypto.Operators;
using Org.BouncyCastle.Math;
using Org.BouncyCastle.Pkcs;
using Org.BouncyCastle.Security;
using Org.BouncyCastle.X509;
using Xunit;

namespace AcciseAuto.Tests
{
    /// <summary>
    /// What the tests share: a fresh folder, a .p12 made here for the signing, and the private
    /// steps and fields of CAccise and of the message classes (behind the SQL Server step).
    /// </summary>
    static class Prove
    {
        /// <summary>
        /// The one password used both to save the .p12 and to open it when signing.
        /// </summary>
        public const string PasswordKeystore = "chiave";
        /// <summary>
        /// Lazy defaults to thread-safe creation, so the slow 2048-bit key is made once per run,
        /// even when tests ask for it at the same time.
        /// </summary>
        static readonly Lazy<string> p12 = new Lazy<string>(() => Certificato(Cartella()));

        /// <summary>The .p12 of the tests' company, made once.</summary>
        public static string P12 { get { return p12.Value; } }

        public static string Cartella()
        {
            // The "N" format gives 32 hex digits without hyphens, so each call gets a new folder
            // name. The folders are not removed afterwards.
            string d = Path.Combine(Path.GetTempPath(), "acciseauto-" + Guid.NewGuid().ToString("N"));
            Directory.CreateDirectory(d);
            return d;
        }

        public static string Certificato(string cartella)
        {
            RsaKeyPairGenerator g = new RsaKeyPairGenerator();
            g.Init(new KeyGenerationParameters(new SecureRandom(), 2048));
            AsymmetricCipherKeyPair k = g.GenerateKeyPair();
            X509V3CertificateGenerator cg = new X509V3CertificateGenerator();
            X509Name nome = new X509Name("CN=Cantina di prova");
            // Issuer and subject are the same name and the certificate is signed with its own key,
            // so it is self-signed.
            cg.SetSerialNumber(BigInteger.One);
            cg.SetIssuerDN(nome);
            cg.SetSubjectDN(nome);
            // Valid from a day before now to a year after now.
            cg.SetNotBefore(DateTime.UtcNow.AddDays(-1));
            cg.SetNotAfter(DateTime.UtcNow.AddYears(1));
            cg.SetPublicKey(k.Public);
            X509Certificate cert = cg.Generate(new Asn1SignatureFactory("SHA256WithRSA", k.Private));
            Pkcs12Store p12 = new Pkcs12StoreBuilder().Build();
            // One key under the alias "firma", with a chain of just this certificate.
            p12.SetKeyEntry("firma", new AsymmetricKeyEntry(k.Private), new[] { new X509CertificateEntry(cert) });
            string file = Path.Combine(cartella, "firma.p12");
            using (FileStream fs = File.Create(file))
            {
                // The password goes in as characters, and the random source salts the stored
                // entries.
                p12.Save(fs, PasswordKeystore.ToCharArray(), new SecureRandom());
            }
            return file;
        }

        /// <summary>
        /// What the office leaves for a file sent to the test environment: its outcome file nome,
        /// signed, in the stand-in's folder.
        /// </summary>
        public static void FileUfficio(CustomsService.Servizio servizio, string nome, string testo)
        {
            // The plain text is written to its own fresh folder as nome plus .txt, so only the
            // signed copy lands in the service's folder.
            string chiaro = Path.Combine(Cartella(), nome + ".txt");
            File.WriteAllText(chiaro, testo);
            // CreateDirectory does nothing when the folder already exists, so repeated calls are
            // fine.
            string cartella = Path.Combine(servizio.Cartella, "TelematicoProva");
            Directory.CreateDirectory(cartella);
            string esito = "";
            // Signed with the tests' own .p12, the same one the clients read outcomes with. A
            // failure shows esito.
            Assert.True(new cFirmaDigitale().ApplicaFirmaDigitale(P12, PasswordKeystore, chiaro, Path.Combine(cartella, nome), ref esito), esito);
        }

        public static void Imposta(object o, string campo, object valore)
        {
            // GetField on a derived type does not return private fields declared in its base
            // classes, so each type up the chain is asked in turn.
            for (Type t = o.GetType(); t != null; t = t.BaseType)
            {
                FieldInfo f = t.GetField(campo, BindingFlags.NonPublic | BindingFlags.Instance);
                // The most derived field with this name wins, and only that one is set.
                if (f != null) { f.SetValue(o, valore); return; }
            }
            // Reached when no type in the chain has the field.
            throw new MissingFieldException(campo);
        }

        public static bool Esegui(object o, string metodo, params object[] argomenti)
        {
            // Only the object's own type is searched, so a private method declared in a base class
            // is not found and the call then throws NullReferenceException. The method must return
            // bool, and exceptions it raises arrive wrapped in TargetInvocationException.
            return (bool)o.GetType().GetMethod(metodo, BindingFlags.NonPublic | BindingFlags.Instance).Invoke(o, argomenti);
        }

        /// <summary>The settings the message classes read from TABHHDIBE.</summary>
        public static void ImpostaMessaggio(cMessaggioAccise m, string cartella)
        {
            Imposta(m, "CartellaDestinazione", cartella);
            Imposta(m, "CodiceUA", "AB12");
            Imposta(m, "SezioneDoganale", "01");
            Imposta(m, "CodiceFiscalePartitaIva", "01234567890");
            // Passed as short so its type fits the field.
            Imposta(m, "ProgressivoSede", (short)1);
            Imposta(m, "CodiceAccisa", "IT00ABC00001");
            Imposta(m, "UtenteTelematico", "utente");
            Imposta(m, "PasswordTelematico", "segreta");
            // Forces the shared certificate to exist before any message is signed.
            Imposta(m, "FileCertificato", P12);
            Imposta(m, "PasswordKeystore", PasswordKeystore);
        }
    }
}

namespace AcciseAuto.Tests
{
    /// <summary>The customs service stand-in, at the address of the tests' config.</summary>
    public class ServizioDogane : IDisposable
    {
        /// <summary>
        /// Created once for the collection on a fresh folder; every test's sent and outcome files
        /// go under that folder.
        /// </summary>
        public readonly CustomsService.Servizio Servizio = new CustomsService.Servizio("http://127.0.0.1:18096/", Prove.Cartella());

        public void Dispose()
        {
            // Called by xUnit after the last test of the collection.
            Servizio.Dispose();
        }
    }

    [CollectionDefinition("Dogane")]
    public class Dogane : ICollectionFixture<ServizioDogane> { }
}
