/*
 * Response body holding a list of errors, each with a code and a message.
 */
using System.Collections.Generic;

namespace VALRAVAN.Classes.WebAPI.DTOs.Response
{
    public class ErrorsDto
    {
        public List<Error> Errors { get; set; }

        /// <summary>
        /// Both constructors create the list, so Errors is not null straight after construction.
        /// </summary>
        public ErrorsDto()
        {
            this.Errors = new List<Error>();
        }

        public ErrorsDto(Error objError)
        {
            this.Errors = new List<Error>();
            this.Errors.Add(objError);
        }
    }
    
    public class Error
    {
        public string Code { get; set; }

        public string Message { get; set; }
    }
}
