/*
 * Checks what the project's exception types put into ExceptionData for the handler: the message
 * key, up to three parameters in order, and the inner exception's message. The aliases make
 * SystemException and ApplicationException name the project's types, not those of the System
 * namespace.
 */
using System;
using EvroLor.Common.Core;
using Evrolor.Zeiterfassung.Data.Exceptions;
using Xunit;
using SystemException = Evrolor.Zeiterfassung.Data.Exceptions.SystemException;
using ApplicationException = Evrolor.Zeiterfassung.Data.Exceptions.ApplicationException;

namespace Urlaubsmanager4.Tests.Evrolor
{
    public class EvrolorExceptionTests
    {
        [Fact]
        public void TheMessageKeyItsParametersAndTheOriginalMessageAreKeptForTheHandler()
        {
            // The inner exception's message goes under ERROR_ORG_MSG; with no parameters, no PARAM
            // key is added.
            var system = new SystemException("FehlerDbMitarbeiterGet", new InvalidOperationException("no connection"));
            Assert.Equal("FehlerDbMitarbeiterGet", system.ExceptionData[GlobalConstants.ERROR_KEY]);
            Assert.Equal("no connection", system.ExceptionData[GlobalConstants.ERROR_ORG_MSG]);
            Assert.False(system.ExceptionData.ContainsKey(GlobalConstants.ERROR_PARAM_1));

            // Parameters fill PARAM_1 and PARAM_2 in order; without an inner exception there is no
            // ERROR_ORG_MSG entry.
            var application = new ApplicationException("MsgJahr", "2020", Environment.NewLine);
            Assert.Equal("2020", application.ExceptionData[GlobalConstants.ERROR_PARAM_1]);
            Assert.Equal(Environment.NewLine, application.ExceptionData[GlobalConstants.ERROR_PARAM_2]);
            Assert.False(application.ExceptionData.ContainsKey(GlobalConstants.ERROR_PARAM_3));
            Assert.False(application.ExceptionData.ContainsKey(GlobalConstants.ERROR_ORG_MSG));

            var fatal = new FatalException("MsgFatal", "a", "b", "c");
            Assert.Equal("c", fatal.ExceptionData[GlobalConstants.ERROR_PARAM_3]);
        }
    }
}
