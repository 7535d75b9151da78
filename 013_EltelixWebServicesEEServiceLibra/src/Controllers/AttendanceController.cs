/*
 * Serves attendance routes under "attendance" by handing each call to CustomFacade through
 * ControllerBase.ProcessRequest, with an EETokenProvider and a typed list as the response. The
 * codes lookup passes nonCom = true, so it runs on the request thread under the shared lock unless
 * ForceSTA is on. The other actions use the overload that runs on an STA thread. The POST actions
 * return 400 without doing any processing when the body does not bind to the expected list type.
 */
using System;
using System.Net;
using System.Net.Http;
using System.Web.Http;
using Eltelix.WebServices.EE.Adapter.Custom;
using Eltelix.WebServices.EE.Adapter.TokenAuth;
using Eltelix.WebServices.EE.DTO;

namespace Eltelix.WebServices.EE.ServiceLibrary.Controllers
{
    [RoutePrefix("attendance")]
    public class AttendanceController : ControllerBase
    {
        #region codes


        [HttpGet]
        [Route("codes", Name = "GetAttendanceCodes")]
        public HttpResponseMessage GetAttendanceCodes()
        {
            // The facade's result replaces the Items of the new AttendanceCodeList, which is then
            // returned with hypermedia.
            return ProcessRequest(new AttendanceCodeList(), new EETokenProvider(), true, (token, context, reqParams, response) =>
            {
                response.Items = CustomFacade.GetAttendanceCodes(token, context, reqParams);
            });
        }

        #endregion codes

        #region attendance

        [HttpPost]
        [Route("class", Name = "PostAttendanceByClass")]
        public HttpResponseMessage PostAttendanceByClass(AttendanceByClassList attendance)
        {
            // A body that cannot be deserialized binds as null and is rejected here with a
            // BadRequest reason phrase.
            if (attendance == null)
            {
                return new HttpResponseMessage()
                {
                    ReasonPhrase = "Object was not serializable into an AttendanceByClassList.",
                    StatusCode = HttpStatusCode.BadRequest
                };
            }
            // The posted list serves as both the response collection and the input to the facade,
            // so its Items are replaced by the facade's result.
            return ProcessRequest(attendance, new EETokenProvider(), (token, context, reqParams, response) =>
            {
                response.Items = CustomFacade.PostAttendanceByClass(token, context, reqParams, attendance);
            });
        }

        #endregion attendance

        #region attendanceDay

        /// <summary>
        /// The route requires a class id of at least 1. If the end date is omitted it defaults to
        /// the minimum DateTime, which the check below then replaces.
        /// </summary>
        [HttpGet]
        [Route("day/{ea7_class_id:int:min(1)}/{start_date:datetime}/{end_date:datetime=0001-01-01}", Name = "GetAttendanceByDay")]
        public HttpResponseMessage GetAttendanceByDay(int ea7_class_id, DateTime start_date, DateTime end_date)
        {
            // The start date and end date are the same when the user just wants the attendance for one day
            if (end_date == new DateTime(1, 1, 1))
            {
                end_date = start_date;
            }

            // The lambda captures the adjusted end_date, so a single-day request passes the same
            // date twice.
            return ProcessRequest(new AttendanceByDayList(), new EETokenProvider(), (token, context, reqParams, response) =>
            {
                response.Items = CustomFacade.GetAttendanceByDay(token, context, reqParams, ea7_class_id, start_date, end_date);
            });
        }

        [HttpPost]
        [Route("day", Name = "PostAttendanceByDay")]
        public HttpResponseMessage PostAttendanceByDay(AttendanceByDayList attendance)
        {
            // Same null-body rejection as PostAttendanceByClass, with a reason phrase naming
            // AttendanceByDayList.
            if (attendance == null)
            {
                return new HttpResponseMessage()
                {
                    ReasonPhrase = "Object was not serializable into an AttendanceByDayList.",
                    StatusCode = HttpStatusCode.BadRequest
                };
            }

            return ProcessRequest(attendance, new EETokenProvider(), (token, context, reqParams, response) =>
            {
                response.Items = CustomFacade.PostAttendanceByDay(token, context, reqParams, attendance);
            });
        }

        #endregion attendanceDay

        #region attendanceBlock

        /// <summary>
        /// Shares the constraints and optional end date of the day route, but the results come back
        /// as an AttendanceByClassList.
        /// </summary>
        [HttpGet]
        [Route("class/{ea7_class_id:int:min(1)}/{start_date:datetime}/{end_date:datetime=0001-01-01}", Name = "GetAttendanceByClass")]
        public HttpResponseMessage GetAttendanceByClass(int ea7_class_id, DateTime start_date, DateTime end_date)
        {
            // The start date and end date are the same when the user just wants the attendance for one day
            if (end_date == new DateTime(1, 1, 1))
            {
                end_date = start_date;
            }

            return ProcessRequest(new AttendanceByClassList(), new EETokenProvider(), (token, context, reqParams, response) =>
            {
                response.Items = CustomFacade.GetAttendanceByClass(token, context, reqParams, ea7_class_id, start_date, end_date);
            });
        }


        #endregion attendanceBlock
    }
}
