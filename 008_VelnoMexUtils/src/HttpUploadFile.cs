/*
 * Sends files and form fields to an HTTP endpoint as hand-built multipart/form-data POST bodies,
 * then returns or saves the server's answer. UploadFile writes its parts straight into the request
 * stream. HttpUploadFile2 instead collects its fields in a NameValueCollection and passes them to
 * PostForm, which has GetPostStream build the whole body in memory before copying it out.
 * HttpDownloadFile posts the same field layout without a file part and writes the response body to
 * a local file. Each method makes its own boundary from the current clock ticks in hexadecimal,
 * and no state is shared between calls.
 */
using System;
using System.Collections.Specialized;
using System.Text;

using System.Net;
using System.IO;
using Microsoft.VisualBasic.CompilerServices;

namespace VelnoMex.Utils
{
    /// <summary>
    /// 向服务器上传文件的工具类
    /// </summary>
    public class HttpUploadFile
    {
        /// <summary>
        /// 将本地文件上传到指定的服务器(HttpWebRequest方法)
        /// 逻辑说明：通过HTTP POST请求将本地文件上传到指定的服务器，支持用户名和密码验证
        /// 参数说明：
        ///   - url: 服务器上传地址
        ///   - localFp: 本地文件路径
        ///   - saveFp: 服务器端保存路径
        ///   - userName: 用户名
        ///   - pwd: 密码
        /// </summary>
        public static string UploadFile(string url, string localFp, string saveFp, string userName, string pwd)
        {
            // The as-cast yields null for a scheme that does not produce an HttpWebRequest, such
            // as file:, and the next property assignment then throws NullReferenceException.
            HttpWebRequest httpReq = ((WebRequest.Create(url) as HttpWebRequest));
            CookieContainer cc = new CookieContainer();
            // A new cookie container per call lets this request keep cookies that responses set,
            // including redirect hops. Nothing carries over to later calls.
            httpReq.CookieContainer = cc;
            httpReq.AllowAutoRedirect = true;
            httpReq.Method = "POST";

            //分割符 
            string boundary = DateTime.Now.Ticks.ToString("X");

            // The header names the tick-based boundary. Every delimiter written below is "--" plus
            // this same string, so the two must stay identical.
            httpReq.ContentType = "multipart/form-data;charset=utf-8;boundary=" + boundary;

            // itemBoundaryBytes opens the file part, because the file header built below carries
            // no boundary line of its own. endBoundaryBytes adds the closing "--" that ends the
            // body.
            byte[] itemBoundaryBytes = Encoding.UTF8.GetBytes("\r\n--" + boundary + "\r\n");
            byte[] endBoundaryBytes = Encoding.UTF8.GetBytes("\r\n--" + boundary + "--\r\n");

            //请求头部信息 
            string formdataTemplate = "\r\n--" + boundary + "\r\n" + "Content-Disposition: form-data; name=\"{0}\";\r\n\r\n{1}";

            // 组织要发送的post表单数据 
            byte[] postHeaderBytes1 = Encoding.UTF8.GetBytes(string.Format(formdataTemplate, "fp", saveFp));
            // Each field part made from the template starts with its own CRLF and boundary line
            // and ends right after the value. The next part's leading CRLF terminates it. Fields
            // go out in the order fp, username, pwd.
            byte[] postHeaderBytes2 = Encoding.UTF8.GetBytes(string.Format(formdataTemplate, "username", userName));
            byte[] postHeaderBytes3 = Encoding.UTF8.GetBytes(string.Format(formdataTemplate, "pwd", pwd));
            // Only a backslash separates the name. For C:\data\a.txt, LastIndexOf gives 7 and the
            // name is a.txt. A path with no backslash gives -1 + 1 = 0, so the whole string is
            // kept, forward slashes included.
            int indexOfSplitFile = localFp.LastIndexOf("\\");
            string fileName = localFp.Substring(indexOfSplitFile + 1);

            // The file part is always named "file" and declared as application/octet-stream,
            // whatever the real file type is.
            StringBuilder sbHeader = new StringBuilder(
            string.Format(
                "Content-Disposition:form-data;name=\"file\";filename=\"{0}\"\r\nContent-Type:application/octet-stream\r\n\r\n",
                fileName));

            byte[] postHeaderBytes = Encoding.UTF8.GetBytes(sbHeader.ToString());

            //读取文件 
            FileStream fs = new FileStream(localFp, FileMode.Open, FileAccess.Read);
            // The whole file is loaded into one array sized from the stream length, so memory use
            // grows with the file size.
            byte[] fileBytes = new byte[(int)fs.Length];
            fs.Read(fileBytes, 0, fileBytes.Length);
            fs.Close();

            //提交请求 
            Stream stmReqStream = httpReq.GetRequestStream();
            // The write order defines the body: three field parts, the boundary that opens the
            // file part, its header, the raw bytes, then the closing boundary. Closing the stream
            // finishes the request body before GetResponse is called.
            stmReqStream.Write(postHeaderBytes1, 0, postHeaderBytes1.Length);
            stmReqStream.Write(postHeaderBytes2, 0, postHeaderBytes2.Length);
            stmReqStream.Write(postHeaderBytes3, 0, postHeaderBytes3.Length);
            stmReqStream.Write(itemBoundaryBytes, 0, itemBoundaryBytes.Length);
            stmReqStream.Write(postHeaderBytes, 0, postHeaderBytes.Length);
            stmReqStream.Write(fileBytes, 0, fileBytes.Length);
            stmReqStream.Write(endBoundaryBytes, 0, endBoundaryBytes.Length);
            stmReqStream.Close();

            // GetResponse throws WebException for error status codes. So this method either
            // returns the full response text decoded as UTF-8 or throws.
            HttpWebResponse WebResp = (HttpWebResponse)httpReq.GetResponse();
            Stream s = WebResp.GetResponseStream();
            StreamReader sr = new StreamReader(s, Encoding.UTF8);
            return sr.ReadToEnd();
        }

        /// <summary>
        /// Sends the same request as the five-argument overload but with no form fields. The body
        /// is just the opening boundary, the file header, the file bytes and the closing boundary.
        /// </summary>
        public static string UploadFile(string url, string path)
        {
            HttpWebRequest httpReq = ((WebRequest.Create(url) as HttpWebRequest));
            CookieContainer cc = new CookieContainer();
            httpReq.CookieContainer = cc;
            httpReq.AllowAutoRedirect = true;
            httpReq.Method = "POST";

            //分割符 
            string boundary = DateTime.Now.Ticks.ToString("X");

            httpReq.ContentType = "multipart/form-data;charset=utf-8;boundary=" + boundary;

            byte[] itemBoundaryBytes = Encoding.UTF8.GetBytes("\r\n--" + boundary + "\r\n");
            byte[] endBoundaryBytes = Encoding.UTF8.GetBytes("\r\n--" + boundary + "--\r\n");

            //读取文件 
            int indexOfSplitFile = path.LastIndexOf("\\");
            string fileName = path.Substring(indexOfSplitFile + 1);
            StringBuilder sbHeader = new StringBuilder(
            string.Format(
                "Content-Disposition:form-data;name=\"file\";filename=\"{0}\"\r\nContent-Type:application/octet-stream\r\n\r\n",
                fileName));
            
            byte[] postHeaderBytes = Encoding.UTF8.GetBytes(sbHeader.ToString());
            FileStream fs = new FileStream(path, FileMode.Open, FileAccess.Read);
            byte[] fileBytes = new byte[(int)fs.Length];
            fs.Read(fileBytes, 0, fileBytes.Length);
            fs.Close();

            //提交请求 
            Stream stmReqStream = httpReq.GetRequestStream();
            stmReqStream.Write(itemBoundaryBytes, 0, itemBoundaryBytes.Length);
            stmReqStream.Write(postHeaderBytes, 0, postHeaderBytes.Length);
            stmReqStream.Write(fileBytes, 0, fileBytes.Length);
            stmReqStream.Write(endBoundaryBytes, 0, endBoundaryBytes.Length);
            stmReqStream.Close();

            HttpWebResponse WebResp = (HttpWebResponse)httpReq.GetResponse();
            Stream s = WebResp.GetResponseStream();
            StreamReader sr = new StreamReader(s, Encoding.UTF8);
            return sr.ReadToEnd();
        }

        /// <summary>
        /// 基于HttpWebRequest方式将本地文件上传到指定的服务器
        /// 逻辑说明：基于HttpWebRequest方式将本地文件上传到指定的服务器，支持用户名和密码验证
        /// 参数说明：
        ///   - url: 服务器上传地址
        ///   - localFp: 本地文件路径
        ///   - saveFp: 服务器端保存路径
        ///   - userName: 用户名
        ///   - pwd: 密码
        /// </summary>
        public static string HttpUploadFile2(string url, string localFp, string saveFp, string userName, string pwd)
        {
            // The fields go into a NameValueCollection so GetPostStream can write them in a loop.
            // Because the indexer assigns, a repeated key would replace the earlier value rather
            // than add a second one.
            NameValueCollection postValue = new NameValueCollection();
            postValue["fp"] = saveFp;
            postValue["username"] = userName;
            postValue["pwd"] = pwd;
            return PostForm(url, localFp, postValue);
        }
        /// <summary>
        /// Builds the complete body with GetPostStream, rewinds it, and copies it to the request in
        /// 1 KB chunks. Then returns the response text, read with StreamReader's default UTF-8
        /// decoding.
        /// </summary>
        private static string PostForm(string serverUrl, string filePath, NameValueCollection formData)
        {
            // 时间戳，用做boundary
            string timeStamp = "----------------------------" + DateTime.Now.Ticks.ToString("x");
            // 根据uri创建HttpWebRequest对象
            WebRequest request = (WebRequest.Create(serverUrl) as WebRequest);
            CookieContainer cc = new CookieContainer();
            request.Method = "POST";
            // This boundary is a run of dashes followed by lowercase hex ticks. GetPostStream puts
            // "--" in front of it for each delimiter, so it must receive exactly this string.
            request.ContentType = "multipart/form-data;boundary=" + timeStamp;

            #region 发送文件
            Stream formDataStream = GetPostStream(filePath, formData, timeStamp);
            Stream s = request.GetRequestStream();

            // GetPostStream leaves the memory stream positioned at its end. Without this rewind
            // the first Read returns 0 and an empty body is sent.
            formDataStream.Position = 0;
            byte[] buffer = new byte[1024];
            int bytesRead = 0;
            // Read returns 0 only at the end of the memory stream, so every byte is copied.
            // bytesRead limits the last write to the filled part of the buffer.
            while ((bytesRead = formDataStream.Read(buffer, 0, buffer.Length)) != 0)
            {
                s.Write(buffer, 0, bytesRead);
            }

            // 关闭
            formDataStream.Close();
            s.Close();
            #endregion
            // 获取返回值
            StreamReader reader = new StreamReader(request.GetResponse().GetResponseStream());
            return reader.ReadToEnd();
        }

        /// <summary>
        /// 格式化数据
        /// 逻辑说明：格式化POST请求的数据，包括表单数据和文件数据，构造multipart/form-data格式的请求体
        /// </summary>
        private static Stream GetPostStream(string filePath, NameValueCollection formData, string boundary)
        {
            // The body accumulates in a MemoryStream, so the whole file plus all headers is held
            // in memory before anything is sent. The caller receives and closes the stream.
            Stream stream = new MemoryStream();
            string formdataTemplate = "\r\n--" + boundary + "\r\n" + "Content-Disposition: form-data; name=\"{0}\";\r\n\r\n{1}";
            // Each key becomes one part, written in the collection's key order. A key holding
            // several values yields them joined by commas, as NameValueCollection's indexer
            // returns them.
            foreach ( string key in formData.Keys)
            {
                byte[] formitembytes = Encoding.UTF8.GetBytes(string.Format(formdataTemplate, key, formData[key]));
                stream.Write(formitembytes, 0, formitembytes.Length);
            }

            //读取文件
            FileInfo fileInfo = new FileInfo(filePath);
            // Unlike the field template, this one adds a filename and a content type and supplies
            // its own boundary line, so no separate item boundary is written.
            string fileTempLate = "\r\n--" + boundary + "\r\n" + "Content-Disposition: form-data; name=\"{0}\"; filename=\"{1}\"\r\nContent-Type:application/octet-stream\r\n\r\n";
            // The filename sent is FileInfo.FullName, the complete local path. For example, it
            // sends C:\data\a.txt, whereas the UploadFile methods would send a.txt.
            byte[] fileTempLate2 = Encoding.UTF8.GetBytes(string.Format(fileTempLate, "file", fileInfo.FullName));
            stream.Write(fileTempLate2, 0, fileTempLate2.Length);
            FileStream fs = fileInfo.OpenRead();
            byte[] tmpbyte = new byte[1024];
            int count = 0;
            // The file is copied in 1 KB reads until Read returns 0. A zero-length file therefore
            // yields a part with a header and an empty body.
            while ((count = fs.Read(tmpbyte, 0, tmpbyte.Length)) != 0)
            {
                stream.Write(tmpbyte, 0, count);
            }
            fs.Close();

            // 添加尾部的时间戳
            byte[] endBoundaryBytes = Encoding.UTF8.GetBytes("\r\n--" + boundary + "--\r\n");
            // The closing delimiter ends with "--". The stream is returned without rewinding, and
            // PostForm rewinds it.
            stream.Write(endBoundaryBytes, 0, endBoundaryBytes.Length);
            return stream;
        }
        #region 写文件和读文件

        /// <summary>
        /// 通过Http请求方式将指定服务器上的文件下载到本地
        /// 逻辑说明：通过HTTP POST请求将指定服务器上的文件下载到本地，支持用户名和密码验证
        /// 参数说明：
        ///   - url: 服务器下载地址
        ///   - serverFp: 服务器端文件路径
        ///   - localFp: 本地保存路径
        ///   - userName: 用户名
        ///   - pwd: 密码
        /// </summary>
        public static string HttpDownloadFile(string url, string serverFp, string localFp, string userName, string pwd)
        {
            // Posts the same three fields as UploadFile, but treats the server's answer as the
            // file itself rather than as text.
            HttpWebRequest httpReq = ((WebRequest.Create(url) as HttpWebRequest));
            CookieContainer cc = new CookieContainer();
            httpReq.CookieContainer = cc;
            httpReq.AllowAutoRedirect = true;
            httpReq.Method = "POST";
            // The Accept header asks for binary content. The response body is saved byte for byte
            // whatever type the server actually returns.
            httpReq.Accept = "application/octet-stream";
            //分割符 
            string boundary = DateTime.Now.Ticks.ToString("X");

            httpReq.ContentType = "multipart/form-data;charset=utf-8;boundary=" + boundary;

            byte[] itemBoundaryBytes = Encoding.UTF8.GetBytes("\r\n--" + boundary + "\r\n");
            byte[] endBoundaryBytes = Encoding.UTF8.GetBytes("\r\n--" + boundary + "--\r\n");

            //请求头部信息 
            string formdataTemplate = "\r\n--" + boundary + "\r\n" + "Content-Disposition: form-data; name=\"{0}\";\r\n\r\n{1}";

            // 组织要发送的post表单数据 
            byte[] postHeaderBytes1 = Encoding.UTF8.GetBytes(string.Format(formdataTemplate, "fp", serverFp));
            byte[] postHeaderBytes2 = Encoding.UTF8.GetBytes(string.Format(formdataTemplate, "username", userName));
            byte[] postHeaderBytes3 = Encoding.UTF8.GetBytes(string.Format(formdataTemplate, "pwd", pwd));

            //提交请求 
            Stream stmReqStream = httpReq.GetRequestStream();
            stmReqStream.Write(postHeaderBytes1, 0, postHeaderBytes1.Length);
            stmReqStream.Write(postHeaderBytes2, 0, postHeaderBytes2.Length);
            stmReqStream.Write(postHeaderBytes3, 0, postHeaderBytes3.Length);
            // The closing delimiter directly follows the pwd value, and its leading CRLF ends that
            // last field part.
            stmReqStream.Write(endBoundaryBytes, 0, endBoundaryBytes.Length);
            stmReqStream.Close();

            // An error status surfaces as a WebException before any local file is created, so a
            // failed request leaves localFp untouched.
            HttpWebResponse WebResp = (HttpWebResponse)httpReq.GetResponse();
            using (Stream responseStream = WebResp.GetResponseStream())
            {
                // File.Create truncates an existing file at localFp or creates a new one. The
                // using blocks close both streams even if a read or write throws.
                using (FileStream fileStream = File.Create(localFp))
                {
                    byte[] buffer = new byte[1024];
                    int bytesRead = -1;
                    bytesRead = responseStream.Read(buffer, 0, buffer.Length);
                    // Copies in 1 KB chunks until Read returns 0 at the end of the response.
                    while (bytesRead > 0)
                    {
                        fileStream.Write(buffer, 0, bytesRead);
                        bytesRead = responseStream.Read(buffer, 0, buffer.Length);
                    }
                }
            }

            // The result is always an empty string. Success is shown by returning at all; failure
            // arrives as an exception.
            return "";
        }

        #endregion

    }
}
