/* Stand-in for diCrPKI.dll (a Windows native library) that src/CFD/CryptoCFD.vb declares: the four calls
   it makes, done with the machine's OpenSSL. Written from the callers. The key string handed between
   calls is the base64 of the decrypted private key (DER). Errors come back as negative numbers. */
#include <string.h>
#include <openssl/bio.h>
#include <openssl/evp.h>
#include <openssl/pem.h>
#include <openssl/rsa.h>
#include <openssl/x509.h>

static EVP_PKEY *key_from_string(const char *s)
{
    unsigned char *der; int n, len = (int)strlen(s);
    const unsigned char *p;
    EVP_PKEY *k = NULL;
    if (len == 0) return NULL;
    der = OPENSSL_malloc(len);
    n = EVP_DecodeBlock(der, (const unsigned char *)s, len);
    while (n > 0 && len > 0 && s[--len] == '=') n--;
    p = der;
    if (n > 0) k = d2i_AutoPrivateKey(NULL, &p, n);
    OPENSSL_free(der);
    return k;
}

/* Reads an encrypted PKCS#8 key file (DER) with its password. Returns the length of the key string;
   with nOutputLen 0 only the length, otherwise the string is written to sbOutput. The file name is a
   Windows one: '\\' is taken as a separator. */
int RSA_ReadEncPrivateKey(char *sbOutput, int nOutputLen, const char *strPVKFile, const char *strPassword, int nOptions)
{
    BIO *in;
    EVP_PKEY *k; unsigned char *der = NULL; int n, len;
    char *path = OPENSSL_strdup(strPVKFile), *c;
    if (!path) return -1;
    for (c = path; *c; c++) if (*c == '\\') *c = '/';
    in = BIO_new_file(path, "rb");
    OPENSSL_free(path);
    if (!in) return -1;
    k = d2i_PKCS8PrivateKey_bio(in, NULL, NULL, (void *)strPassword);
    BIO_free(in);
    if (!k || EVP_PKEY_get_base_id(k) != EVP_PKEY_RSA) { EVP_PKEY_free(k); return -2; }
    n = i2d_PrivateKey(k, &der);
    EVP_PKEY_free(k);
    if (n <= 0) return -3;
    len = 4 * ((n + 2) / 3);
    if (nOutputLen > 0) {
        if (nOutputLen < len) { OPENSSL_free(der); return -4; }
        unsigned char *b64 = OPENSSL_malloc(len + 1);
        EVP_EncodeBlock(b64, der, n);
        memcpy(sbOutput, b64, len);
        sbOutput[len] = 0; /* the marshalled StringBuilder buffer holds capacity + 1 */
        OPENSSL_free(b64);
    }
    OPENSSL_clear_free(der, n);
    return len;
}

/* Size of the key's modulus in bytes. */
int RSA_KeyBytes(const char *strRsaKey64)
{
    EVP_PKEY *k = key_from_string(strRsaKey64);
    int n;
    if (!k) return -2;
    n = EVP_PKEY_get_size(k);
    EVP_PKEY_free(k);
    return n;
}

/* Flag 32: PKCS#1 v1.5 signature block 00 01 FF.. 00 DigestInfo over the message; the low bits pick
   the hash in the order of CryptoCFD.HashAlgorithm. Returns 0 on success. */
int RSA_EncodeMsg(unsigned char *abOutput, int nOutputLen, const unsigned char *abMessage, int nMsgLen, int nOptions)
{
    static const char *names[] = { "SHA1", "MD5", "MD2", "SHA256", "SHA384", "SHA512", "SHA224" };
    int h = nOptions & 0x0F, n, ok;
    unsigned char md[EVP_MAX_MD_SIZE], *di = NULL;
    unsigned int mdlen;
    const EVP_MD *alg;
    X509_SIG *sig; X509_ALGOR *a; ASN1_OCTET_STRING *os;
    if (!(nOptions & 32) || h > 6 || !(alg = EVP_get_digestbyname(names[h]))) return -5;
    if (!EVP_Digest(abMessage, nMsgLen, md, &mdlen, alg, NULL)) return -6;
    sig = X509_SIG_new();
    X509_SIG_getm(sig, &a, &os);
    X509_ALGOR_set0(a, OBJ_nid2obj(EVP_MD_get_type(alg)), V_ASN1_NULL, NULL);
    ASN1_OCTET_STRING_set(os, md, mdlen);
    n = i2d_X509_SIG(sig, &di);
    X509_SIG_free(sig);
    ok = n > 0 && RSA_padding_add_PKCS1_type_1(abOutput, nOutputLen, di, n);
    OPENSSL_free(di);
    return ok ? 0 : -7;
}

/* Raw RSA private-key operation (m^d mod n) on abData in place. Returns 0 on success. */
int RSA_RawPrivate(unsigned char *abData, int nDataLen, const char *privateKeyStr, int nOptions)
{
    EVP_PKEY *k = key_from_string(privateKeyStr);
    EVP_PKEY_CTX *c;
    size_t outlen = (size_t)nDataLen;
    int ok = 0;
    if (!k) return -2;
    if (EVP_PKEY_get_size(k) == nDataLen && (c = EVP_PKEY_CTX_new(k, NULL))) {
        ok = EVP_PKEY_sign_init(c) > 0 && EVP_PKEY_CTX_set_rsa_padding(c, RSA_NO_PADDING) > 0
             && EVP_PKEY_sign(c, abData, &outlen, abData, (size_t)nDataLen) > 0 && outlen == (size_t)nDataLen;
        EVP_PKEY_CTX_free(c);
    }
    EVP_PKEY_free(k);
    return ok ? 0 : -8;
}
