Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Encrypts a string with DES and returns it as Base64 text, and decrypts such text back into a
''' string. Both functions turn the password into UTF-8 bytes and pass them through ResizeBytesArray
''' to get the key and the IV. They must derive these values the same way, or a round trip fails.
''' EncryptString writes through a CryptoStream into memory, while DecryptString reads through one
''' and decodes the result as UTF-8.
''' </summary>
Module Encrypt
    '参考
    '部品をかけ-文字列を暗号化
    'http://oshiete.goo.ne.jp/qa/5028285.html
    '文字列を暗号化する関数
    Function EncryptString( _
            ByVal str As String, _
            ByVal key As String) As String
        '文字列をバイト型配列に変換する
        Dim bytesToEncrypt As Byte() = Encoding.UTF8.GetBytes(str)

        'DESCryptoServiceProviderオブジェクトの作成
        Dim des As New DESCryptoServiceProvider()

        '共有キーと初期化ベクタを決定する
        'パスワードをバイト配列にする
        Dim bytesKey As Byte() = Encoding.UTF8.GetBytes(key)
        '長さが不十分な時は適当に増やしてから、キーと初期化ベクターにする
        des.Key = ResizeBytesArray(bytesKey, des.Key.Length)
        ' The IV comes from the same password bytes as the key, and DES keys and blocks are both 8
        ' bytes, so the IV ends up equal to the key.
        des.IV = ResizeBytesArray(bytesKey, des.IV.Length)

        '暗号化する
        Dim encrypted As Byte()
        Using ms As New MemoryStream()
            'DES暗号化オブジェクトを作成
            Dim encryptor As ICryptoTransform = des.CreateEncryptor()
            Using cs As New CryptoStream(ms, _
                encryptor, CryptoStreamMode.Write)
                cs.Write(bytesToEncrypt, 0, bytesToEncrypt.Length)
                '確定（Dispose時に自動で呼ばれる）
                cs.FlushFinalBlock()

                ' The buffer is read only after FlushFinalBlock has run, so the padded last block
                ' is included in the output.
                encrypted = ms.ToArray()
            End Using
        End Using

        '文字列に変換して返す
        Return Convert.ToBase64String(encrypted)
    End Function

    '文字列を復号化する関数
    Function DecryptString( _
            ByVal str As String, _
            ByVal key As String) As String
        'DESCryptoServiceProviderオブジェクトの作成
        Dim des As New DESCryptoServiceProvider()

        '共有キーと初期化ベクタを決定する
        'パスワードをバイト配列にする
        Dim bytesKey As Byte() = Encoding.UTF8.GetBytes(key)
        '長さが不十分な時は適当に増やしてから、キーと初期化ベクターにする
        des.Key = ResizeBytesArray(bytesKey, des.Key.Length)
        des.IV = ResizeBytesArray(bytesKey, des.IV.Length)

        ' Input that is not valid Base64 throws a FormatException here, before any decryption
        ' starts.
        Dim bytesToDecrypt As Byte() = Convert.FromBase64String(str)

        '復号化する
        Using ms As New MemoryStream(bytesToDecrypt)
            'DES復号化オブジェクトを作成
            Dim decrytor As ICryptoTransform = des.CreateDecryptor()
            Using cs As New CryptoStream(ms, _
                decrytor, CryptoStreamMode.Read)
                ' The reader pulls and decrypts bytes only as it needs them, so a wrong key can
                ' surface as a padding CryptographicException during ReadToEnd.
                Using sr As New StreamReader(cs, Encoding.UTF8)
                    '復号化されたデータを文字列にして返す
                    Return sr.ReadToEnd()
                End Using
            End Using
        End Using
    End Function
    'バイト型配列のサイズを変更する
    'stackoverflow.com/questions/2077832/increase-the-size-of-an-array-if-needed
    Private Function ResizeBytesArray( _
            ByVal bytes As Byte(), _
            ByVal newSize As Integer) As Byte()
        Dim newBytes As Byte() = New Byte(newSize - 1) {}
        ' For example, a 3-byte password resized to 8 bytes keeps those 3 bytes followed by five
        ' zero bytes.
        If bytes.Length <= newSize Then
            '新しい配列の方が大きいか同じ時
            '普通にコピー
            For i As Integer = 0 To bytes.Length - 1
                newBytes(i) = bytes(i)
            Next
        Else
            'もとの配列の方が大きい時
            'intの範囲に収まるように、すべてのbyteを混ぜ合わせる
            Dim j As Integer = 0
            For i As Integer = 0 To bytes.Length - 1
                ' Input longer than newSize is folded into the array by XOR. A 10-byte password
                ' sized to 8 puts bytes 8 and 9 into positions 0 and 1.
                newBytes(j) = newBytes(j) Xor bytes(i)
                j += 1
                If j >= newBytes.Length Then
                    j = 0
                End If
            Next
        End If
        Return newBytes
    End Function
End Module
