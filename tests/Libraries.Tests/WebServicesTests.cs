/*
 * Checks two things: that clsCryptoGraphy can encode and decode a string with a pair of keys, and
 * that clsLicense builds a licence request with its fields at fixed offsets. Every test first
 * calls GetEncodedKey so the static hexkey fields are filled before use. The collection attribute
 * stops xUnit from running these tests in parallel with other tests that share those static keys.
 */
using System;
using System.Security.Cryptography;
using WebServices;
using Xunit;

[Collection("clsCryptoGraphy keys")]
public class WebServicesTests
{
    static void MakeKeys()
    {
        clsCryptoGraphy.GetEncodedKey();
    }

    [Fact]
    public void EncodeThenDecodeGivesTheText()
    {
        MakeKeys();
        string text = "Texte d'essai " + Guid.NewGuid();
        string coded = clsCryptoGraphy.StringEncode(text, clsCryptoGraphy.hexkey3, clsCryptoGraphy.hexkey4);
        Assert.DoesNotContain("essai", coded);
        Assert.Equal(text, clsCryptoGraphy.StringDecode(coded, clsCryptoGraphy.hexkey3, clsCryptoGraphy.hexkey4));
        // The wrong key gives nothing back.
        Assert.NotEqual(text, clsCryptoGraphy.StringDecode(coded, clsCryptoGraphy.hexkey1, clsCryptoGraphy.hexkey2));
    }

    [Fact]
    public void LicenceRequestHoldsTheFieldsAtTheirOffsets()
    {
        MakeKeys();
        string request = new clsLicense().BuildLicenseRequest("Jean", "Dupont", "jean@example.org", "1", "2.0", "CHP2018");
        string plain = clsCryptoGraphy.StringDecode(request, clsCryptoGraphy.hexkey3, clsCryptoGraphy.hexkey4);
        // The decoded text is cut at its first NUL character, and all offsets below count from the
        // start of that part.
        string body = plain.Substring(0, plain.IndexOf((char)0));
        // The last name comes first and ends with a backspace character.
        Assert.Equal("Dupont\b", body.Substring(0, 7));
        Assert.Equal("1", body.Substring(100, 1));
        Assert.Equal("jean@example.org\b", body.Substring(101, 17));
        Assert.Equal(DateTime.Now.ToString("yyyyMMdd"), body.Substring(201, 8));
        Assert.Equal("W", body.Substring(219, 1));
        Assert.Equal("Jean\b", body.Substring(220, 5));
        Assert.Equal("2.0", body.Substring(320, 3));
        // Assert.Throws needs the exact Exception type, so a product code other than "CHP2018"
        // must throw a plain Exception and not a subclass.
        Assert.Throws<Exception>(() => new clsLicense().BuildLicenseRequest("a", "b", "c", "1", "2", "OTHER"));
    }
}
