/*
 * Sample worksheet functions in the Test category: a plain greeting, a greeting that first raises
 * and catches a division by zero, and two asynchronous greetings. The asynchronous ones run a
 * two-second wait on a worker through ExcelAsyncUtil.Run, so Excel keeps working while they
 * compute.
 */
using ExcelDna.Integration;
using System;
using System.Diagnostics;
using System.Threading;
using VelnoMex.UDF.Comm;

namespace VelnoMex.UDF
{
    internal static class UDF_Test
    {
        //------------------------------------------------------
        [ExcelFunction(Name = "Test.HelloDna", Description = "My first .NET function", Category ="表格助手-扩展函数")]
        public static string HelloDna(string name)
        {
            Common.PR("UDF: HelloDna");
            return "Hello " + name;
        }
        //------------------------------------------------------
        [ExcelFunction(Name = "Test.提问", Description = "My first .NET function", Category = "表格助手-扩展函数")]
        public static string 提问(string name)
        {
            Common.PR("UDF: HelloDna");
            try
            {
                int a = 10;
                int b = 0;
                // Dividing by the zero in b throws DivideByZeroException, which is caught and
                // written to debug output; the greeting is returned either way.
                int res = a / b;
            }
            catch (Exception ex)
            {
                Debug.Write(ex);
            }
            return "Hello " + name;
        }


        //------------------------------------------------------
        [ExcelFunction(Name = "Test.AsyncHello", Description = "Async Hello World", IsThreadSafe = true, Category = "表格助手-扩展函数")]
        public static object AsyncHello(string name)
        {
            // Run identifies the call by the function name and the name argument; until the
            // delegate finishes, the cell shows #N/A, and then it shows the greeting.
            return ExcelAsyncUtil.Run("AsyncHello", new object[] { name }, delegate
           {
               return SayHelloWithDelay(name);
           });
        }

        private static string SayHelloWithDelay(string name)
        {
            Thread.Sleep(2000);
            return "Hello " + name;
        }

        //------------------------------------------------------
        [ExcelFunction(Name = "Test.AsyncHello2", Description = "Async Hello World", IsThreadSafe = true, Category = "表格助手-扩展函数")]
        public static object AsyncHello2(string callerFunctionName, string name)
        {
            // The thread id is captured before Run, so the result reports the thread that called
            // the function, not the worker that sleeps.
            var callingThreadId = Thread.CurrentThread.ManagedThreadId;
            return ExcelAsyncUtil.Run(callerFunctionName, null, delegate
            {
                return SayHelloWithDelay(name, callingThreadId);
            });
        }

        private static string SayHelloWithDelay(string name, int threadId)
        {
            Thread.Sleep(2000);
            return string.Format("Hello {0} (thread {1})", name, threadId);
        }


    }
}
